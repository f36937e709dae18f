''' <summary>
''' Builds, edits, scores and exports tables held in the shared FlowLayoutPanel flop. Each row is a
''' Panel of bordered Labels, named by a type letter, then 'core', then a number, and cells are laid
''' out from a column template held in parallel arrays. display_a_habitat_table turns packed
''' template and table strings into rows, update_tabler sizes them and update_row_cols colours them,
''' and the packup routines write them back in the same formats. Click handlers edit cells in design
''' mode or user mode; in user mode calc_score checks rule strings against column, group and section
''' totals. A table must be loaded into flop before any total, score or packing call.
''' </summary>
Module table_template_mod


    ''' <summary>
    ''' Set once the shared popup menu has its font, name and click handler, so
    ''' loadup_SHOW_cms_remote attaches the handler only one time.
    ''' </summary>
    Private GP_CMS_stat As Boolean = False
    ''' <summary>
    ''' Cell label the popup menu writes its chosen item into; it is set just before the menu is
    ''' shown.
    ''' </summary>
    Dim GP_CMS_label As Label
    Private GP_CMS As New ContextMenuStrip
    ''' <summary>
    ''' Number of columns in the template arrays; each array keeps one spare slot past it for the
    ''' column being unpacked.
    ''' </summary>
    Friend template_count As Integer
    ''' <summary>
    ''' The table being worked on: nearly every routine here reads or rebuilds the row panels inside
    ''' it. The export routines replace it with fresh panels and leave it Nothing when done.
    ''' </summary>
    Friend flop As FlowLayoutPanel
    ''' <summary>
    ''' Name of the last clicked data cell; it is set only in design mode and cleared at the start
    ''' of each cell or header click.
    ''' </summary>
    Friend Selected_labak_ID As String
    ''' <summary>
    ''' Outputs of get_group_totalll and get_Additional_totall: the combined value, and whether the
    ''' named group or section was found in an enabled part of the table.
    ''' </summary>
    Friend get_group_total_value As Single
    Friend get_group_total_status As Boolean
    ''' <summary>
    ''' Label that calc_score writes the score or message into; it must be assigned before any
    ''' user-mode edit triggers scoring.
    ''' </summary>
    Friend score_lab_copy As Label

    ''' <summary>
    ''' Every click handler returns at once while this is False.
    ''' </summary>
    Friend editmode As Boolean = False
    ''' <summary>
    ''' True for data entry: group rows shrink to thin dividers, read-only columns can't be edited,
    ''' disabled sections lock their rows and each edit re-scores. False is design mode, where
    ''' headers, names and the column selection can change.
    ''' </summary>
    Friend USERmode As Boolean = False

    ''' <summary>
    ''' Cache of tables opened for editing, kept as parallel arrays of name, packed table data and
    ''' packed template up to edited_countt - 1. load_a_habitat_tabla fills it and
    ''' save_habitat_datard overwrites entries.
    ''' </summary>
    Friend edited_countt As Short = 0
    Friend edited_namee(0) As String
    Friend edited_rsc(0) As String
    Friend edited_aux(0) As String
    Friend edited_OLDnamee(0) As String

    ''' <summary>
    ''' Resource store as parallel arrays indexed up to RESOURCE_countt - 1; an empty RESOURCE_name
    ''' marks a slot that purge_cleared_resources removes.
    ''' </summary>
    Friend RESOURCE_countt As Integer = 0
    Friend RESOURCE_name(0) As String
    Friend RESOURCE_datar(0) As String
    Friend RESOURCE_auxx(0) As String
    Friend RESOURCE_fieldTYPE(0) As Short
    Friend RESOURCE_fieldNAME(0) As String


    ''' <summary>
    ''' Exports one table field for every data row. Only the first field of type 557 whose name
    ''' equals fieldTOexport is used, and each row's packed value gives a habitat name ('+' token)
    ''' and a score ('&amp;' token). Text modes gather every row's table into ex_str; image modes
    ''' write one PNG per row and count successes and failures.
    ''' </summary>
    Friend Sub export_table_as_text_image(ByVal wokk As Short, fieldTOexport As String, pathORfilename As String)
        'wokk =0 =text, wokk=1 = text file , wokk=2=image file, wokk=3 = image clipboard
        Dim fname As String
        Dim haba As String
        Dim ex_str As String = ""

        Dim cno As Integer
        Dim i As Integer
        Dim ok_copied As Boolean = False
        Dim n_im As Short = 0
        Dim m_im As Short = 0

        ' With no data rows there is nothing to export and no message is shown.
        If data_count = 0 Then Return

        Try

            For i = 0 To fields_count - 1
                If fields_typk(i) = 557 Then
                    If fields_namee(i) = fieldTOexport Then
                        ' The title lines are added in image modes too, so ex_str stays empty only
                        ' when no matching field exists, which is what the 'No Field Data Found'
                        ' test relies on.
                        ex_str &= "----------------------------" & nl
                        ex_str &= "Field Title: " & fields_gridtitle(i) & nl
                        ex_str &= nl
                        For cno = 0 To data_count - 1
                            ' unpack_data_linea loads row cno so get_raw_name_data returns that
                            ' row's packed value for this field.
                            unpack_data_linea(data(cno))
                            Dim lodo As String = get_raw_name_data(fields_namee(i), False)
                            ' Here fname receives the habitat name and haba the score; the same
                            ' lodo string later reloads the row's cell values.
                            fname = unpack_and_LABELload_user_data(True, False, lodo)
                            haba = unpack_and_LABELload_user_data(False, True, lodo)

                            ' A fresh 800 by 800 panel for each row keeps the previous row's table
                            ' from carrying over; its rows come out 785 wide after the 15-pixel
                            ' allowance.
                            flop = New FlowLayoutPanel
                            flop.Width = 800
                            flop.Height = 800
                            If fname <> "" Then
                                ' Loads the stored table as a user field, bypassing the edit
                                ' cache, then overlays this row's own cell values from lodo before
                                ' sizing.
                                load_a_habitat_tabla(True, fname, fields_namee(i))
                                unpack_and_LABELload_user_data(False, False, lodo)
                                update_tabler()
                                If wokk = 0 Or wokk = 1 Then
                                    ex_str &= export_flop_as_textt(cno + 1, fname, haba)
                                ElseIf wokk = 2 Then  'file
                                    ' File names are title_habitat_row with a zero-based row
                                    ' number: title Plot, habitat Wood and the first row give
                                    ' Plot_Wood_0.png, while text export numbers rows from 1.
                                    If export_flop_as_imagea(IO.Path.Combine(pathORfilename, fields_gridtitle(i) & "_" & fname & "_" & cno & ".png"), fields_namee(i), fname, haba, 800, lodo) < 0 Then
                                        n_im += 1
                                    Else
                                        m_im += 1
                                    End If
                                Else   '3 clipboard
                                    If export_flop_as_imagea("", fields_namee(i), fname, haba, 800, lodo) < 0 Then
                                        n_im += 1
                                    Else
                                        m_im += 1
                                        ' After each copied image the user is asked whether to go
                                        ' on; a False answer sets ok_copied, which ends both loops
                                        ' so the last copied image stays on the clipboard.
                                        If do_yesno_box("tableimage", "") = False Then
                                            ok_copied = True
                                            Exit For
                                        End If
                                    End If
                                End If
                            Else   'so the data is blank
                                ' A row with no habitat still gets a numbered 'No Data' entry so
                                ' text numbering keeps matching the data rows.
                                tp = ""
                                tp &= "ROW:  " & cno + 1 & nl
                                tp &= "No Data" & nl
                                tp &= nl
                                ex_str &= tp

                            End If
                        Next


                        ' Only the first matching field is exported.
                        Exit For
                    End If
                End If
                If ok_copied Then Exit For
            Next

            If ex_str = "" Then
                MsgBox("No Field Data Found")
            Else

                If wokk = 0 Then
                    set_clipboard_text(ex_str, True, "Table data copied.")
                End If

                If wokk = 1 Then
                    ' The old file is deleted first so the new text replaces it completely.
                    If IO.File.Exists(pathORfilename) Then IO.File.Delete(pathORfilename)
                    ' create_sw opens the shared writer sw; the text is written only when it
                    ' returns True.
                    If create_sw(pathORfilename) Then
                        sw.Write(ex_str)
                        sw.Close()
                        MsgBox("File Saved")
                    End If

                End If

                If wokk = 2 Or wokk = 3 Then
                    MsgBox(m_im & " images saved" & nl & n_im & " images save errors")
                End If
            End If

        Catch
            MsgBox("A system error has occurred in <export_table_as_text_image>")

        End Try
        ' flop is left Nothing, so a table must be assigned to flop again before other routines
        ' are used; only update_tabler checks for Nothing.
        flop = Nothing
    End Sub


    ''' <summary>
    ''' Renders one habitat table to a PNG file, or to the clipboard when filenamea is empty. It
    ''' returns 1 on success, -1 when drawing or saving throws, and 0 without drawing when haby is
    ''' empty. It builds its own panel: the table of field fnam, the row's cell values from orgo, a
    ''' title label with the habitat name on top and a 'Result:' label with scor at the bottom.
    ''' </summary>
    Friend Function export_flop_as_imagea(filenamea As String, fnam As String, haby As String,
                              scor As String, wido As Short, orgo As String) As Short
        Dim fq As Short
        If haby = "" Then Return 0
        flop = New FlowLayoutPanel
        flop.BackColor = Color.Black
        flop.Margin = New Padding(0)
        flop.Padding = New Padding(0)
        flop.Width = wido
        flop.Height = 800

        ' Clearing the selected row and column keeps the selection colours out of the image.
        CUR_SELECTED_PANA = ""
        TEMPLATE_header_INDEx = -1

        load_a_habitat_tabla(True, haby, fnam)
        unpack_and_LABELload_user_data(False, False, orgo)
        update_tabler()
        flop.BackColor = Color.Black
        ' Rows are flop.Width - 15 wide, so dropping the scroll allowance makes the panel exactly
        ' as wide as its rows, e.g. 800 becomes 785.
        flop.Width -= 15

        Dim l As Label = get_image_lab(haby)
        flop.Controls.Add(l)
        ' Index 0 puts the title before the header row in the flow order.
        flop.Controls.SetChildIndex(l, 0)
        Dim l2 As Label
        l2 = get_image_lab("Result: " & scor)
        flop.Controls.Add(l2)
        ' One pixel of padding plus two more pixels of width leave a black frame round the labels,
        ' which were created at the narrower width.
        flop.Padding = New Padding(1)
        flop.Width += 2
        Dim bno As Short
        Dim row_h As Integer = 0
        ' The height is the sum of the child heights plus 2 for the frame. For example, title 30,
        ' header row 40, two plain rows of 20 and result 30 give 140, so the panel is 142 high.
        If flop.Controls.Count <> 0 Then
            For bno = 0 To flop.Controls.Count - 1
                row_h += flop.Controls(bno).Height
            Next
        End If
        flop.Height = row_h + 2


        Try

            Using bmp As New Bitmap(flop.Width, flop.Height)
                draw_to_bitmapp(flop, bmp, 0, 0)


                If filenamea = "" Then
                    ' The True argument keeps the image on the clipboard after the program exits,
                    ' so it stays there even though the bitmap is disposed when Using ends.
                    Clipboard.SetDataObject(bmp, True)
                Else     'file
                    If IO.File.Exists(filenamea) Then IO.File.Delete(filenamea)
                    bmp.Save(filenamea, Imaging.ImageFormat.Png)
                End If
            End Using

        Catch
            fq = -1
            Return fq
        End Try

        fq = 1
        Return fq

    End Function

    ''' <summary>
    ''' Mono's DrawToBitmap paints the control alone, without its children or its border, so each
    ''' child is drawn in turn at its offset within the top control and the cell borders are added.
    ''' </summary>
    Private Sub draw_to_bitmapp(c As Control, bmp As Bitmap, x As Integer, y As Integer)
        ' The control is drawn before its children so each child overlays it.
        c.DrawToBitmap(bmp, New Rectangle(x, y, c.Width, c.Height))
        If TypeOf c Is Label AndAlso CType(c, Label).BorderStyle = BorderStyle.FixedSingle Then
            Using g As Graphics = Graphics.FromImage(bmp)
                ControlPaint.DrawBorder(g, New Rectangle(x, y, c.Width, c.Height), SystemColors.WindowFrame, ButtonBorderStyle.Solid)
            End Using
        End If
        ' Offsets accumulate: a cell at Left 100 inside a row drawn at (1, 70) lands at (101, 70)
        ' in the bitmap.
        For Each k As Control In c.Controls
            draw_to_bitmapp(k, bmp, x + k.Left, y + k.Top)
        Next
    End Sub

    ''' <summary>
    ''' Builds the full-width title or result strip for image exports; its width comes from flop at
    ''' the moment of the call.
    ''' </summary>
    Private Function get_image_lab(tux As String) As Label
        Dim label_texta As New Label
        label_texta.Text = tux
        label_texta.Top = 0
        label_texta.Left = 0
        label_texta.Height = 30
        label_texta.Width = flop.Width
        label_texta.BackColor = Color.Lavender
        label_texta.BorderStyle = BorderStyle.FixedSingle
        label_texta.TextAlign = ContentAlignment.MiddleLeft
        label_texta.AutoSize = False
        label_texta.Margin = New Padding(0)
        label_texta.Padding = New Padding(0)
        label_texta.ForeColor = Color.Black
        label_texta.Font = pb_txt10
        Return label_texta

    End Function

    ''' <summary>
    ''' Renders flop as text: an optional ROW line, the habitat name, then one line per row with
    ''' each label's text followed by a tab, and finally a 'Result:' line and a blank line. Every
    ''' child of flop must be a Panel and every child of a row a Label, since they are assigned
    ''' directly. On an error the text built so far is returned after a message.
    ''' </summary>
    Friend Function export_flop_as_textt(rowa As String, habname As String, resul As String) As String
        Dim s As String = ""
        Dim x As Integer
        Dim y As Integer
        Dim p As Panel
        Dim l As Label

        Try
            ' An empty rowa leaves out the ROW line; the exporter passes row numbers from 1.
            If rowa <> "" Then s &= "ROW: " & rowa & nl
            s &= habname & nl

            For x = 0 To flop.Controls.Count - 1
                p = flop.Controls(x)
                For y = 0 To p.Controls.Count - 1
                    l = p.Controls(y)
                    s &= l.Text & vbTab
                Next
                s &= nl
            Next

            s &= "Result:" & vbTab & resul & nl
            s &= nl

        Catch
            MsgBox("A system error has occurred in <export_flop_as_textt>")

        End Try

        Return s
    End Function

    ''' <summary>
    ''' Reads a packed user value made of tokens, each ended by '^'. '+' holds the habitat name,
    ''' '&amp;' the score, '!' names a cell label and '%' sets that label's text. With
    ''' justgethabitat or justgetscore it returns the first matching token, or empty if there is
    ''' none. With both False it writes cell texts into flop and returns whichever '+' or '&amp;'
    ''' token came last. For example, '+Wood^&amp;12^!A3^%5^' puts 5 in label A3 and returns '12'.
    ''' Text after the last '^' is ignored.
    ''' </summary>
    Friend Function unpack_and_LABELload_user_data(justgethabitat As Boolean, justgetscore As Boolean, orgy_data As String) As String
        'depending on the options get -    <Habitat>    OR    <score>   OR   the fields and load
        Dim last_name_LABL As String = ""
        Dim raw_labl As Label
        Dim hab_score As String = ""
        Dim kl As Integer

        ' Empty input returns empty in every mode.
        If orgy_data = "" Then Return ""
        Dim tp As String = ""
        Try
            For kl = 0 To orgy_data.Length - 1
                If orgy_data(kl) = "^" Then

                    If Mid(tp, 1, 1) = "+" Then
                        hab_score = Mid(tp, 2)
                        If justgethabitat Then Return hab_score
                    End If
                    If Mid(tp, 1, 1) = "&" Then
                        hab_score = Mid(tp, 2)
                        If justgetscore Then Return hab_score
                    End If


                    If Not justgethabitat And Not justgetscore Then  'this will load the fields


                        If Mid(tp, 1, 1) = "!" Then
                            last_name_LABL = Mid(tp, 2)
                        End If

                        If Mid(tp, 1, 1) = "%" Then
                            'find_label  here
                            raw_labl = FIND_control_LABELl(last_name_LABL)
                            If raw_labl Is Nothing Then
                            Else
                                raw_labl.Text = Mid(tp, 2)
                            End If
                        End If

                    End If  'if loading the fields into the table

                    tp = ""

                Else
                    tp &= orgy_data(kl)
                End If
            Next

        Catch
            MsgBox("A system error has occurred in <unpack_and_LABELload_user_data>")
        End Try

        ' A requested part that never appeared gives empty rather than the other part.
        If justgethabitat Then Return ""
        If justgetscore Then Return ""
        Return hab_score
    End Function

    ''' <summary>
    ''' Copies every field of resource slot sor into slot tar; both indexes must already lie within
    ''' the arrays, and RESOURCE_countt is unchanged.
    ''' </summary>
    Friend Sub copy_resources(sor As Integer, tar As Integer)
        RESOURCE_name(tar) = RESOURCE_name(sor)
        RESOURCE_datar(tar) = RESOURCE_datar(sor)
        RESOURCE_fieldNAME(tar) = RESOURCE_fieldNAME(sor)
        RESOURCE_auxx(tar) = RESOURCE_auxx(sor)
        RESOURCE_fieldTYPE(tar) = RESOURCE_fieldTYPE(sor)
    End Sub
    ''' <summary>
    ''' Removes slots with an empty name by moving later slots down in order and lowering
    ''' RESOURCE_countt. The arrays keep their size, and slots past the new count keep stale copies.
    ''' Example: names a, '', b with count 3 become a, b, b with count 2.
    ''' </summary>
    Friend Sub purge_cleared_resources()
        Dim i As Integer, new_rc As Integer = 0
        For i = 0 To RESOURCE_countt - 1
            If RESOURCE_name(i) <> "" Then
                RESOURCE_name(new_rc) = RESOURCE_name(i)
                RESOURCE_datar(new_rc) = RESOURCE_datar(i)
                RESOURCE_fieldNAME(new_rc) = RESOURCE_fieldNAME(i)
                RESOURCE_auxx(new_rc) = RESOURCE_auxx(i)
                RESOURCE_fieldTYPE(new_rc) = RESOURCE_fieldTYPE(i)
                new_rc += 1
            End If
        Next
        RESOURCE_countt = new_rc

    End Sub

    ''' <summary>
    ''' Returns stata with bit bityy cleared, then set again only when state is True; the other bits
    ''' are untouched. Example: bit 2, True, stata 1 gives mask 4, inverted 251; 1 And 251 is 1, and
    ''' 1 Or 4 is 5. bityy must be 0 to 7, because CByte of 256 or more throws OverflowException.
    ''' </summary>
    Friend Function encode_stat(bityy As Short, state As Boolean, stata As Byte) As Byte
        'set the bit on or off
        Dim by As Byte = CByte(1 << bityy)
        by = Not by
        stata = stata And by
        If state Then
            by = CByte(1 << bityy)
            stata = stata Or by
        End If
        Return stata
    End Function

    ''' <summary>
    ''' Combines one column over the whole table. Rows count only when they are N rows, their tag
    ''' has 'A' as its second character, and they are not in a disabled section. From each such row,
    ''' the cell whose name starts with the column's ID character is folded into a running total
    ''' from 0 by do_maths. A T row starts a section, and its toggle reading Disabled excludes rows
    ''' until the next T. With no template it returns -1.
    ''' </summary>
    Private Function get_main_total(columnname As String) As Single
        If template_count = 0 Then Return -1
        Dim i As Integer
        Dim tota As Single = 0
        Dim valu As Single
        ' If no header matches columnname the ID is empty, and StartsWith of an empty string
        ' matches every cell in the row.
        Dim idchar As String = get_lab_iDchar_from_header(columnname)
        If flop.Controls.Count <> 0 Then
            Try
                Dim pano As Panel
                Dim k As Integer
                Dim lab As Label
                Dim disabled_section As Boolean = False
                For i = 0 To flop.Controls.Count - 1
                    pano = flop.Controls(i)
                    If pano.Name.StartsWith("T") Then
                        disabled_section = False
                        For k = 0 To pano.Controls.Count - 1
                            lab = pano.Controls(k)
                            If lab.Name.StartsWith("C") Then
                                If lab.Text.StartsWith("D") Then disabled_section = True
                                Exit For
                            End If
                        Next
                    End If
                    If pano.Name.StartsWith("N") Then
                        If Not disabled_section Then
                            If Mid(pano.Tag, 2, 1) = "A" Then
                                For k = 0 To pano.Controls.Count - 1
                                    lab = pano.Controls(k)
                                    If lab.Name.StartsWith(idchar) Then
                                        ' A YES cell counts as 1; other text goes through Val,
                                        ' which reads the leading number, so '12kg' is 12 and
                                        ' blank text is 0.
                                        If lab.Text.ToUpper = "yes".ToUpper Then valu = 1 Else valu = Val(lab.Text)
                                        ' Example: cells 3 with code A and then 2 with code C give
                                        ' (0 + 3) * 2 = 6; a C or D code on the first counted cell
                                        ' acts on 0.
                                        tota = do_maths(lab.Tag.ToString, tota, valu)
                                    End If
                                Next
                            End If
                        End If
                    End If
                Next
            Catch
                MsgBox("A system error has occurred in <get_main_total>")
            End Try
        End If
        Return tota
    End Function

    ''' <summary>
    ''' Applies the operation named by the first character of the cell's math code: A adds, B
    ''' subtracts, C multiplies and D divides; any other code leaves vala unchanged. Division by a
    ''' zero cell gives Infinity or NaN rather than an error, since Single arithmetic doesn't throw.
    ''' </summary>
    Private Function do_maths(mik As String, vala As Single, valor As Single) As Single
        If mik.StartsWith("A") Then vala += valor
        If mik.StartsWith("B") Then vala -= valor
        If mik.StartsWith("C") Then vala *= valor
        If mik.StartsWith("D") Then vala /= valor
        Return vala
    End Function

    ''' <summary>
    ''' Totals one column over a single section: rows count from the T row named addname up to the
    ''' next enabled T row. Group rows are skipped, and the row and cell rules are the same as in
    ''' get_main_total. The status stays False when the section is absent or disabled, because the
    ''' disabled flag set by its own T row stops it from being matched.
    ''' </summary>
    Private Sub get_Additional_totall(addname As String, columnname As String)
        get_group_total_status = False
        get_group_total_value = 0
        Dim i As Integer
        Dim valu As Single
        Dim disabled_section As Boolean = False
        Dim idchar As String = get_lab_iDchar_from_header(columnname)
        If flop.Controls.Count <> 0 Then
            Try
                Dim pano As Panel
                Dim k As Integer
                Dim lab As Label
                Dim found_it As Boolean = False
                For i = 0 To flop.Controls.Count - 1
                    pano = flop.Controls(i)
                    If pano.Name.StartsWith("T") Then
                        disabled_section = False
                        For k = 0 To pano.Controls.Count - 1
                            lab = pano.Controls(k)
                            If lab.Name.StartsWith("C") Then
                                If lab.Text.StartsWith("D") Then disabled_section = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not disabled_section Then
                        If pano.Name.StartsWith("T") Then
                            ' Reaching the next enabled T after the match ends the section.
                            If found_it Then Return
                            If pano.Name = addname Then found_it = True
                        End If
                        If found_it Then
                            get_group_total_status = True
                            If pano.Name.StartsWith("N") Then
                                If Mid(pano.Tag.ToString, 2, 1) = "A" Then
                                    For k = 0 To pano.Controls.Count - 1
                                        lab = pano.Controls(k)
                                        If lab.Name.StartsWith(idchar) Then
                                            If lab.Text.ToUpper = "YES" Then valu = 1 Else valu = Val(lab.Text)
                                            get_group_total_value = do_maths(lab.Tag.ToString, get_group_total_value, valu)
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                Next
            Catch
                MsgBox("A system error has occurred in <get_Additional_totall>")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Totals one column over a single group, from the G row named grpname up to the next G or T
    ''' row, and leaves the result in the shared total fields. A group inside a disabled section is
    ''' never matched. When the following section is disabled, its rows are skipped until an enabled
    ''' T ends the scan.
    ''' </summary>
    Private Sub get_group_totalll(grpname As String, columnname As String)
        get_group_total_status = False
        get_group_total_value = 0
        Dim i As Integer
        Dim valu As Single
        Dim disabled_section As Boolean = False
        Dim idchar As String = get_lab_iDchar_from_header(columnname)
        If flop.Controls.Count <> 0 Then
            Try
                Dim pano As Panel
                Dim k As Integer
                Dim lab As Label
                Dim found_it As Boolean = False
                For i = 0 To flop.Controls.Count - 1
                    pano = flop.Controls(i)
                    If pano.Name.StartsWith("T") Then
                        disabled_section = False
                        For k = 0 To pano.Controls.Count - 1
                            lab = pano.Controls(k)
                            If lab.Name.StartsWith("C") Then
                                If lab.Text.StartsWith("D") Then disabled_section = True
                                Exit For
                            End If
                        Next
                    End If
                    If Not disabled_section Then
                        If pano.Name.StartsWith("G") Then
                            If found_it Then Return
                            If pano.Name = grpname Then found_it = True
                        End If
                        If found_it Then
                            get_group_total_status = True
                            ' A T row after the group ends it.
                            If pano.Name.StartsWith("T") Then Return
                            If pano.Name.StartsWith("N") Then
                                If Mid(pano.Tag.ToString, 2, 1) = "A" Then
                                    For k = 0 To pano.Controls.Count - 1
                                        lab = pano.Controls(k)
                                        If lab.Name.StartsWith(idchar) Then
                                            If lab.Text.ToUpper = "YES" Then valu = 1 Else valu = Val(lab.Text)
                                            get_group_total_value = do_maths(lab.Tag.ToString, get_group_total_value, valu)
                                        End If
                                    Next
                                End If
                            End If
                        End If
                    End If
                Next
            Catch
                MsgBox("A system error has occurred in <get_group_totalll>")
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Evaluates the rules loaded by load_ALL_rules in order and shows the result of the first rule
    ''' whose conditions all hold. A rule with only a name and result has no conditions, so it
    ''' always passes and acts as a fallback. When every rule fails the label reads 'rule error'.
    ''' Each condition takes a value from one source type and tests it with check_opp; the first
    ''' failing condition ends that rule.
    ''' </summary>
    Friend Sub calc_score()
        If MAINzaza_rules_count = 0 Then
            score_lab_copy.Text = "No Rules!"
            score_lab_copy.Refresh()
            Return
        End If
        Dim rule_failed As Boolean = False
        Dim resulta As String = ""
        Dim c As Integer, d As Integer
        Dim tota As Single = 0
        Dim t As Integer
        Dim pan As Panel
        Try
            For d = 0 To MAINzaza_rules_count - 1
                unpack_RULEdatastring(MAINzaza_rulea(d))
                resulta = ""
                rule_failed = False
                If RULE_unpack_NORULES_but_NAMEandRESULT Then
                    resulta = RULE_unpack_result
                    rule_failed = False
                End If
                If RULE_unpack_countt <> 0 Then
                    resulta = RULE_unpack_result
                    For c = 0 To RULE_unpack_countt - 1
                        ' Type 1: a column total over the whole table.
                        If RULE_unpack_sourceTYPe(c) = 1 Then
                            tota = get_main_total(RULE_unpack_column(c))
                            If Not check_opp(c, tota) Then
                                rule_failed = True
                                Exit For
                            End If
                        End If
                        ' Type 2: a column total within the group whose row name is the source
                        ' name; a group that isn't found leaves the condition unchecked, so it
                        ' passes.
                        If RULE_unpack_sourceTYPe(c) = 2 Then
                            tp = get_panelNAME_from_tagg(RULE_unpack_sourceNAME(c), "G")
                            get_group_totalll(tp, RULE_unpack_column(c))
                            If get_group_total_status Then
                                If Not check_opp(c, get_group_total_value) Then
                                    rule_failed = True
                                    Exit For
                                End If
                            End If
                        End If
                        ' Type 3: the same as type 2, but for a section matched on T rows.
                        If RULE_unpack_sourceTYPe(c) = 3 Then
                            tp = get_panelNAME_from_tagg(RULE_unpack_sourceNAME(c), "T")
                            get_Additional_totall(tp, RULE_unpack_column(c))
                            If get_group_total_status Then
                                If Not check_opp(c, get_group_total_value) Then
                                    rule_failed = True
                                    Exit For
                                End If
                            End If
                        End If
                        ' Type 6: counts groups whose column total is exactly 0, e.g. groups
                        ' totalling 0, 4 and 0 give 2.
                        If RULE_unpack_sourceTYPe(c) = 6 Then
                            tota = 0
                            For t = 0 To flop.Controls.Count - 1
                                pan = flop.Controls(t)
                                If pan.Name.StartsWith("G") Then
                                    get_group_totalll(pan.Name, RULE_unpack_column(c))
                                    If get_group_total_status Then If get_group_total_value = 0 Then tota += 1
                                End If
                            Next
                            If Not check_opp(c, tota) Then
                                rule_failed = True
                                Exit For
                            End If
                        End If
                        ' Type 4: the section's toggle. A value starting with 'E' fails the rule
                        ' when the section is Disabled, and any other value fails it when it is
                        ' Enabled. A missing section reads as empty and passes both tests.
                        If RULE_unpack_sourceTYPe(c) = 4 Then
                            tp = get_label_TEXT_from_PanelTAG_and_LabIDd(RULE_unpack_sourceNAME(c), "C")
                            If RULE_unpack_valuee(c).StartsWith("E") Then
                                If tp.StartsWith("D") Then
                                    rule_failed = True
                                    Exit For
                                End If
                            Else
                                If tp.StartsWith("E") Then
                                    rule_failed = True
                                    Exit For
                                End If
                            End If
                        End If
                        ' Type 5: one cell, found by row name and the column's ID character,
                        ' compared as a number.
                        If RULE_unpack_sourceTYPe(c) = 5 Then
                            tp = get_lab_iDchar_from_header(RULE_unpack_column(c))
                            tp = get_label_TEXT_from_PanelTAG_and_LabIDd(RULE_unpack_sourceNAME(c), tp)
                            If Not check_opp(c, tp) Then
                                rule_failed = True
                                Exit For
                            End If
                        End If
                    Next
                End If
                ' Rules are alternatives: the first one with no failed condition wins.
                If Not rule_failed Then Exit For
            Next
            If rule_failed Then
                score_lab_copy.Text = "rule error"
                score_lab_copy.Refresh()
                Return
            End If
            ' The last unpacked rule is the winning one, since the loop stopped on it. A result of
            ' '<<JuS>>' shows the number from the last type 1 or type 6 condition in place of
            ' text.
            If RULE_unpack_result = "<<JuS>>" Then
                score_lab_copy.Text = tota
            Else
                score_lab_copy.Text = resulta
            End If
        Catch
            MsgBox("A system error has occurred in <calc_score>")
        End Try
        score_lab_copy.Refresh()
    End Sub

    ''' <summary>
    ''' Maps header text to the first character of that column's ID, which prefixes every cell name
    ''' in the column; the first matching header wins and no match gives empty. Rules name columns
    ''' by header text, so renaming a header changes what they resolve to.
    ''' </summary>
    Private Function get_lab_iDchar_from_header(hdy As String) As String
        Dim i As Integer
        For i = 0 To template_count - 1
            If template_HDR(i) = hdy Then Return Mid(template_ID(i), 1, 1)
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Tests a value against condition doni. The value arrives as text so both totals and cell text
    ''' can be passed; YES is read as 1 and anything else through Val. Operation 1 needs equality, 2
    ''' inequality, 3 greater than, 4 less than, 5 at least and 6 at most; any other code passes.
    ''' Example: operation 3 with value '10' passes 12 and fails 10.
    ''' </summary>
    Private Function check_opp(doni As Short, stoti As String) As Boolean
        Dim valu As Single
        If stoti.ToUpper = "YES" Then valu = 1 Else valu = Val(stoti)
        If RULE_unpack_operation(doni) = 1 Then If valu <> RULE_unpack_valuee(doni) Then Return False
        If RULE_unpack_operation(doni) = 2 Then If valu = RULE_unpack_valuee(doni) Then Return False
        If RULE_unpack_operation(doni) = 3 Then If valu <= RULE_unpack_valuee(doni) Then Return False
        If RULE_unpack_operation(doni) = 4 Then If valu >= RULE_unpack_valuee(doni) Then Return False
        If RULE_unpack_operation(doni) = 5 Then If valu < RULE_unpack_valuee(doni) Then Return False
        If RULE_unpack_operation(doni) = 6 Then If valu > RULE_unpack_valuee(doni) Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Splits the packed rule list on '%' into MAINzaza_rulea, one entry per rule, and returns the
    ''' count. Empty pieces are skipped, and each '%' stays as the first character of the piece it
    ''' starts. Example: 'a%b' gives 'a' and '%b', count 2.
    ''' </summary>
    Friend Function load_ALL_rules(rulz As String) As Integer
        MAINzaza_rules_count = 0
        ReDim MAINzaza_rulea(0)
        If rulz = "" Then Return MAINzaza_rules_count
        Dim rul As String = ""
        Dim i As Integer
        For i = 0 To rulz.Length - 1
            If rulz(i) = "%" Then
                If rul <> "" Then
                    ReDim Preserve MAINzaza_rulea(MAINzaza_rules_count)
                    MAINzaza_rulea(MAINzaza_rules_count) = rul
                    MAINzaza_rules_count += 1
                    rul = ""
                End If
            End If
            rul &= rulz(i)
        Next
        If rul <> "" Then
            ReDim Preserve MAINzaza_rulea(MAINzaza_rules_count)
            MAINzaza_rulea(MAINzaza_rules_count) = rul
            MAINzaza_rules_count += 1
        End If
        Return MAINzaza_rules_count
    End Function

    'VISUALS
    'BACKCOLORS OF ROWS
    Dim grp_def_row_col As Color = Color.MintCream
    ''' <summary>
    ''' Cell colours for data rows under a group, editable and read-only.
    ''' </summary>
    Dim grp_RO_def_row_col As Color = Color.Honeydew
    ''' <summary>
    ''' Editable and read-only cell colours for data rows outside any group.
    ''' </summary>
    Dim def_row_col As Color = Color.White
    Dim def_RO_row_col As Color = Color.FloralWhite
    ''' <summary>
    ''' Header, section and group row colours; the selected-row colours below are used by
    ''' update_row_cols.
    ''' </summary>
    Dim hdr_row_col As Color = Color.LightYellow
    Dim add_row_col As Color = Color.LightCyan
    Dim grp_row_col As Color = Color.PaleGreen

    Dim def_SELrow_col As Color = Color.SandyBrown
    Dim add_SELrow_col As Color = Color.LightSalmon
    Dim grp_SELrow_col As Color = Color.LightSalmon

    ''' <summary>
    ''' Name of the selected row panel and index of the selected column, -1 for none; both drive the
    ''' highlight colours in update_row_cols.
    ''' </summary>
    Friend CUR_SELECTED_PANA As String = ""
    Friend TEMPLATE_header_INDEx As Short = -1

    Friend template_typa(0) As Short  'DATA type of the template

    ' 1 = text
    ' 100 = any value
    ' 101 = value 1-3
    ' 200 = state 0 or 1
    ' 201 = state YES or NO

    Friend template_HDR(0) As String
    ''' <summary>
    ''' Column IDs. The first character prefixes every cell name in the column, and lookups compare
    ''' a single character against the whole ID, so IDs are one character long.
    ''' </summary>
    Friend template_ID(0) As String
    ''' <summary>
    ''' Flag bits per column: bit 0 makes the column fill the leftover width, and bit 2 makes it
    ''' read-only.
    ''' </summary>
    Friend template_statt(0) As Byte

    Friend template_width(0) As Short
    Friend template_DEFval(0) As String

    ''' <summary>
    ''' Left edge of each column, recomputed from the widths by CALC_template_XWw.
    ''' </summary>
    Friend template_X(0) As Integer

    ''' <summary>
    ''' True when bit bityy of stata is set, e.g. bit 2 of 5 is set and bit 1 is not; bityy must be
    ''' 0 to 7 for the same CByte reason as in encode_stat.
    ''' </summary>
    Friend Function decode_statt(bityy As Short, stata As Byte) As Boolean
        'return t/f if bit on or off
        Dim by As Byte = CByte(1 << bityy)
        If (stata And by) <> 0 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Packed rules, one string each, filled by load_ALL_rules and read by calc_score.
    ''' </summary>
    Friend MAINzaza_rulea(0) As String
    Friend MAINzaza_rules_count As Integer = 0


    ''' <summary>
    ''' The rule last unpacked by unpack_RULEdatastring: one entry per condition up to
    ''' RULE_unpack_countt - 1 plus a spare slot, the rule's result and description, and a flag for
    ''' rules that carry only those.
    ''' </summary>
    Friend RULE_unpack_sourceTYPe(0) As Short
    Friend RULE_unpack_sourceNAME(0) As String
    Friend RULE_unpack_column(0) As String
    Friend RULE_unpack_operation(0) As Short
    Friend RULE_unpack_valuee(0) As String
    Friend RULE_unpack_NORULES_but_NAMEandRESULT As Boolean
    Friend RULE_unpack_countt As Integer
    Friend RULE_unpack_result As String
    Friend RULE_unpack_desc As String

    ''' <summary>
    ''' Rule text stored with the table: read from its '$' token by display_a_habitat_table and
    ''' written back first by packup_habitat_datar.
    ''' </summary>
    Friend zaxa_ruler As String = ""
    Friend habi_name As String = ""

    Friend copy_count As Short = 0
    Friend copy_tsor(0) As String
    Friend copy_nsor(0) As String
    Friend copy_colm(0) As String
    Friend copy_opp(0) As String
    Friend copy_val(0) As String

    ''' <summary>
    ''' Creates a section or group control label of the given size and dock; TA 0 centres the text
    ''' and any other value left-aligns it. Its clicks go to aec_newLAB_ADD_GRP_click.
    ''' </summary>
    Friend Function make_a_template_AEC_CONTROL_labell(TA As Short, docky As DockStyle,
                                               nama As String, tuxt As String, widd As Short, hggt As Short
                                               ) As Label

        Dim newq As New Label
        newq.Name = nama
        newq.Width = widd
        newq.Height = hggt
        newq.Left = 0

        newq.Top = 0
        newq.Tag = "QQQ" 'this pano is a control pana not a template pana
        newq.AutoSize = False
        newq.Margin = New Padding(0)
        newq.Text = tuxt
        newq.Font = pb_txt8
        newq.BorderStyle = BorderStyle.FixedSingle
        newq.ForeColor = Color.Black
        If TA = 0 Then newq.TextAlign = ContentAlignment.MiddleCenter Else newq.TextAlign = ContentAlignment.MiddleLeft
        AddHandler newq.Click, AddressOf aec_newLAB_ADD_GRP_click
        newq.Dock = docky
        Return newq
    End Function
    ''' <summary>
    ''' Creates a header or data cell for template column tIDX, sized and placed from the template
    ''' arrays. The tag is the three-character math code followed by the column index, e.g. 'AAA'
    ''' and 2 give 'AAA2'; other routines read characters 1 to 3 as the code and 4 onwards as the
    ''' index. Header cells click into aec_HDRnewLAB_click and data cells into aec_newLAB_click.
    ''' </summary>
    Friend Function make_a_template_AEC_labell(hdr As Boolean, nm As String,
                                               tx As String, hg As Short, tIDX As Integer, cellTAGdat As String) As Label
        Dim labuna As New Label
        labuna.Name = nm
        labuna.Width = template_width(tIDX)
        labuna.Height = hg
        labuna.Left = template_X(tIDX)
        labuna.Top = 0
        labuna.AutoSize = False
        labuna.Tag = cellTAGdat & tIDX 'store the template index
        labuna.Margin = New Padding(0)
        labuna.Padding = New Padding(0)
        labuna.Text = tx
        labuna.BorderStyle = BorderStyle.FixedSingle
        labuna.ForeColor = Color.Black
        labuna.Font = pb_txt8
        labuna.TextAlign = ContentAlignment.MiddleCenter
        If Not hdr Then
            AddHandler labuna.Click, AddressOf aec_newLAB_click
        Else
            AddHandler labuna.Click, AddressOf aec_HDRnewLAB_click
        End If

        Return labuna
    End Function

    ''' <summary>
    ''' Rebuilds the template arrays from '#'-ended tokens: '^' type, ':' ID, '|' header, '?' width,
    ''' '&amp;' flag bits and '@' default value. The '@' token completes a column and grows the
    ''' arrays, so it must come last for each column, as make_a_template_slice writes it. Example:
    ''' '^1#:A#|Name#?80#&amp;0#@#' gives one text column A with header Name, width 80, no flags and
    ''' an empty default. A '#' inside header or default text ends that token early.
    ''' </summary>
    Friend Sub unpack_a_templater(ByVal tdata As String)
        template_count = 0
        Dim last_name As String = ""
        redim_templata(0)
        For i = 0 To tdata.Length - 1
            If tdata(i) = "#" Then
                If last_name.StartsWith("^") Then template_typa(template_count) = Val(Mid(last_name, 2))
                If last_name.StartsWith(":") Then template_ID(template_count) = Mid(last_name, 2)
                If last_name.StartsWith("|") Then template_HDR(template_count) = Mid(last_name, 2)
                If last_name.StartsWith("?") Then template_width(template_count) = Val(Mid(last_name, 2))
                If last_name.StartsWith("&") Then template_statt(template_count) = Val(Mid(last_name, 2))
                If last_name.StartsWith("@") Then
                    ' X starts at 0 and is computed later by CALC_template_XWw.
                    template_X(template_count) = 0
                    template_DEFval(template_count) = Mid(last_name, 2)
                    template_count += 1
                    redim_templata(template_count)
                End If
                last_name = ""
            Else
                last_name &= tdata(i)
            End If
        Next
        Return
    End Sub

    ''' <summary>
    ''' Resizes the condition arrays to hold index vard, keeping existing entries; vard 0 also
    ''' resets the condition count.
    ''' </summary>
    Friend Sub redim_rulea(ByVal vard As Integer)
        If vard = 0 Then RULE_unpack_countt = 0
        ReDim Preserve RULE_unpack_sourceTYPe(vard)
        ReDim Preserve RULE_unpack_sourceNAME(vard)
        ReDim Preserve RULE_unpack_column(vard)
        ReDim Preserve RULE_unpack_operation(vard)  '6 - =,not=,<=>=,<,>
        ReDim Preserve RULE_unpack_valuee(vard)
    End Sub


    ''' <summary>
    ''' Resizes the template arrays to hold index vard, keeping existing entries; vard 0 also resets
    ''' the column count.
    ''' </summary>
    Friend Sub redim_templata(ByVal vard As Integer)
        If vard = 0 Then template_count = 0
        ReDim Preserve template_X(vard)
        ReDim Preserve template_typa(vard)
        ReDim Preserve template_HDR(vard)
        ReDim Preserve template_ID(vard)
        ReDim Preserve template_statt(vard)
        ReDim Preserve template_width(vard)
        ReDim Preserve template_DEFval(vard)

    End Sub


    ''' <summary>
    ''' Returns one more than the highest row number in flop, read from the sixth character of each
    ''' row name onwards, so all row types share one numbering. Example: Hcore1, Ncore4 and Tcore2
    ''' give 5; an empty table gives 1.
    ''' </summary>
    Friend Function get_next_idy() As Integer
        Dim mik As Integer
        Dim i As Integer, mar As Integer = 0
        If flop.Controls.Count <> 0 Then

            For i = 0 To flop.Controls.Count - 1
                Dim pax As Panel = flop.Controls(i)
                mik = Val(Mid(pax.Name, 6))
                If mik > mar Then mar = mik
            Next
        End If

        Return mar + 1  'inc 1 for the idy of new row
    End Function

    ''' <summary>
    ''' Shows stored table haba of field myfn in flop. In design edits, an entry already in the edit
    ''' cache is shown in place of the stored copy, so unsaved changes survive switching tables;
    ''' user fields skip the cache. In edit mode a first load also adds a cache entry holding the
    ''' stored data, which save_habitat_datard later overwrites.
    ''' </summary>
    Friend Sub load_a_habitat_tabla(doing_user_field As Boolean, haba As String, myfn As String)
        ' The rule text is cleared so a table without a '$' token doesn't keep the previous
        ' table's rules.
        zaxa_ruler = ""

        flop.Controls.Clear()
        flop.BackColor = Color.GhostWhite  'for the table borders

        ' An empty name leaves an empty table.
        If haba = "" Then Return

        If Not doing_user_field Then 'because user fields not saved in edit mode (get template first)
            If edited_countt <> 0 Then
                For i = 0 To edited_countt - 1
                    If haba = edited_namee(i) Then
                        display_a_habitat_table(edited_rsc(i), edited_aux(i))
                        Return
                    End If
                Next i
            End If
        End If
        ' Looks up resources of type 557, the same type export_table_as_text_image selects fields
        ' by.
        Dim idex As Integer = get_RESOURCE_index_from_name(haba, 557, myfn)
        If idex < 0 Then MsgBox("rsc not found:load a hab") : Return
        If Not doing_user_field Then
            If editmode Then
                ReDim Preserve edited_rsc(edited_countt)
                ReDim Preserve edited_namee(edited_countt)
                ReDim Preserve edited_OLDnamee(edited_countt)
                ReDim Preserve edited_aux(edited_countt)
                edited_namee(edited_countt) = haba
                edited_OLDnamee(edited_countt) = ""
                edited_rsc(edited_countt) = RESOURCE_datar(idex)
                edited_aux(edited_countt) = RESOURCE_auxx(idex)
                edited_countt += 1

            End If
        End If

        display_a_habitat_table(RESOURCE_datar(idex), RESOURCE_auxx(idex))

    End Sub

    ''' <summary>
    ''' Empties the edit cache, the table panel, the template and all rule arrays.
    ''' </summary>
    Friend Sub cancel_all_dims()
        'run at beginning of edit AND after save
        ReDim edited_rsc(0)
        ReDim edited_namee(0)
        ReDim edited_OLDnamee(0)
        ReDim edited_aux(0)
        edited_countt = 0

        flop.Controls.Clear()
        redim_templata(0)
        redim_rulea(0)
        ReDim MAINzaza_rulea(0)

    End Sub

    ''' <summary>
    ''' Packs the current flop and template into the cache entry for habname. The table must have
    ''' been loaded in edit mode, or there is no entry and a message is shown.
    ''' </summary>
    Friend Sub save_habitat_datard(habname As String)
        If edited_countt <> 0 Then
            For i = 0 To edited_countt - 1
                If habname = edited_namee(i) Then
                    edited_rsc(i) = packup_habitat_datar()
                    edited_aux(i) = packup_a_template()   'resave the template for CURRENT working and saving
                    Return
                End If
            Next
        End If
        MsgBox("save hab - not found")
    End Sub

    ''' <summary>
    ''' Writes the template back in the format unpack_a_templater reads, one slice per column in
    ''' column order.
    ''' </summary>
    Friend Function packup_a_template() As String
        Dim our_line As String = ""
        For i As Short = 0 To template_count - 1
            our_line &= make_a_template_slice(template_typa(i),
                                              template_ID(i),
                                              template_HDR(i),
                                              template_width(i),
                                              template_statt(i),
                                              template_DEFval(i)
                                              )
        Next
        Return our_line
    End Function

    ''' <summary>
    ''' Example: type 1, ID A, header Name, width 80, flags 0 and an empty default give
    ''' '^1#:A#|Name#?80#&amp;0#@#'.
    ''' </summary>
    Friend Function make_a_template_slice(tyPE As Short, ID As String, hdrTXT As String, wid As Short, stat As Byte, defVAL As String) As String
        Dim rdata As String = ""
        rdata &= "^" & tyPE & "#"
        rdata &= ":" & ID & "#"
        rdata &= "|" & hdrTXT & "#"
        rdata &= "?" & wid & "#"
        rdata &= "&" & stat & "#"
        rdata &= "@" & defVAL & "#"
        Return rdata
    End Function

    ''' <summary>
    ''' The template is read first because rows are built from it. Table data is then read as
    ''' '~'-ended tokens: '&amp;' holds a row tag until the next '?' row name creates that row, and
    ''' '$' holds the rule text. '!' names a label, '*' gives its math code and '#' its text. Packed
    ''' data lists every row before any label value, so each label exists when its value arrives.
    ''' </summary>
    Friend Sub display_a_habitat_table(ByVal TABLE_RSC_DATA As String, LAYOUTdata As String)
        'this will only load the current habitat which can be edited concurrently.  does everything, loading all the rows and values

        Dim lab As Label
        Dim last_name As String = ""
        Dim idx As Integer
        flop.Controls.Clear()
        If LAYOUTdata = "" Then Return


        unpack_a_templater(LAYOUTdata)
        If template_count = 0 Then MsgBox("no template mon") 'this shpuldn happen
        'now have the TEMPLATE loaded

        If TABLE_RSC_DATA = "" Then Return

        Dim last_lab_name As String = ""
        Dim last_name_val As String = ""
        Dim last_hold_stat As String
        For i = 0 To TABLE_RSC_DATA.Length - 1
            If TABLE_RSC_DATA(i) = "~" Then
                If last_name.StartsWith("&") Then last_hold_stat = Mid(last_name, 2)
                If last_name.StartsWith("?") Then
                    ' The row name, e.g. 'Ncore7', gives the row type from its first character and
                    ' the number from the sixth onwards, here N and 7.
                    tp = Mid(last_name, 2)  'child id
                    idx = Val(Mid(tp, 6))
                    add_a_template_ROWWW(Mid(last_name, 2, 1), idx, last_hold_stat, "") 'loads the template row
                    last_hold_stat = ""
                End If
                If last_name.StartsWith("$") Then zaxa_ruler = Mid(last_name, 2)

                If last_name.StartsWith("!") Then last_lab_name = Mid(last_name, 2)  'this is the lab name
                If last_name.StartsWith("*") Then last_name_val = Mid(last_name, 2)  ' the tag val

                If last_name.StartsWith("#") Then  'start of new lab data
                    lab = FIND_control_LABELl(last_lab_name)
                    If lab Is Nothing Then
                    Else
                        ' The Mid statement overwrites only the first three characters of the tag
                        ' and keeps the column index, e.g. 'AAA2' with '*BAA' becomes 'BAA2'.
                        If last_name_val <> "" Then Mid(lab.Tag, 1, 3) = last_name_val
                        lab.Text = Mid(last_name, 2)
                    End If
                    last_name_val = ""  'reset
                    last_lab_name = ""
                End If

                last_name = ""
            Else
                last_name &= TABLE_RSC_DATA(i)
            End If
        Next

        ' Sizes and colours the rebuilt rows.
        update_tabler()

    End Sub

    ''' <summary>
    ''' Gives the fill column (flag bit 0) the width left after the other columns, then lays the
    ''' columns out from the left. Example: flop 800 wide with other columns of 100 and 200 gives
    ''' the fill 800 - 15 - 300 = 485. The result is stored in template_width, so packup_a_template
    ''' saves it. If several columns have the bit, only the last one found gets the leftover width.
    ''' </summary>
    Friend Sub CALC_template_XWw()
        Dim oni As Integer = -1, temp_wido As Integer = 0
        Dim i As Integer, cur_x As Integer
        Try

            If template_count <> 0 Then

                For i = 0 To template_count - 1
                    If Not decode_statt(0, template_statt(i)) Then
                        temp_wido += template_width(i)
                    Else
                        oni = i
                    End If
                Next
                If oni >= 0 Then   'there is an ON col 
                    ' The 15 pixels match the scroll allowance in the row width; if the other
                    ' columns take more, the fill width comes out zero or negative.
                    template_width(oni) = flop.Width - 15 - temp_wido
                    'add on the column width
                End If

                cur_x = 0
                For i = 0 To template_count - 1
                    template_X(i) = cur_x
                    cur_x += template_width(i)
                Next

            End If

        Catch
            MsgBox("A system error has occurred in <CALC_template_XWw>")

        End Try

    End Sub

    ''' <summary>
    ''' Creates a row panel named by type letter, 'core' and idr, appends it to flop and returns the
    ''' name. H rows hold a header cell per column and N rows a default-valued cell per column, with
    ''' height from the tag. T rows hold a Disabled/Enabled toggle and a section name label; G rows
    ''' hold one group name label. Cells are named by column ID character plus idr.
    ''' </summary>
    Friend Function add_a_template_ROWWW(typi As String, idr As Integer, tagtext As String, aux_text As String) As String
        Dim labuna As Label
        Dim i As Short
        Dim pano As New Panel
        pano.Width = flop.Width - 15 'scroll bar in template
        pano.Height = 40
        pano.Tag = tagtext

        ' For data rows, the tag's first character picks the height through get_row_height.
        If typi = "N" Then pano.Height = get_row_height(Mid(tagtext, 1, 1))  'get the first letter of tag text
        pano.Margin = New Padding(0)
        pano.Padding = New Padding(0)
        If typi = "H" Then
            pano.Name = "Hcore" & idr
        End If
        If typi = "T" Then
            pano.Name = "Tcore" & idr  'id = hdr & core
            pano.Height = 20
        End If
        If typi = "G" Then
            pano.Name = "Gcore" & idr  'id = hdr & core
            pano.Height = 25
            ' In user mode, groups become 3-pixel dividers without text.
            If USERmode Then
                aux_text = ""  'no adding row numbers for G in usermode
                pano.Height = 3
            End If

        End If
        If typi = "N" Then pano.Name = "Ncore" & idr

        ' The gray backing shows round the bordered labels as grid lines.
        pano.BackColor = Color.Gray 'these panels have a border

        If typi = "G" Then
            labuna = make_a_template_AEC_CONTROL_labell(TA:=1, docky:=DockStyle.Fill, nama:="Zcore" & idr, tuxt:=aux_text, widd:=80, hggt:=pano.Height)
            pano.Controls.Add(labuna)
            labuna.BringToFront()
        Else
            If typi = "T" Then
                ' Every new section starts Disabled; its name label also takes a G prefix, which
                ' packup_habitat_datar saves together with the toggle.
                labuna = make_a_template_AEC_CONTROL_labell(TA:=0, docky:=DockStyle.Left, nama:="Ccore" & idr, tuxt:="Disabled", widd:=80, hggt:=pano.Height)
                pano.Controls.Add(labuna)
                labuna.BringToFront()

                labuna = make_a_template_AEC_CONTROL_labell(TA:=1, docky:=DockStyle.Fill, nama:="Gcore" & idr, tuxt:=aux_text, widd:=80, hggt:=pano.Height)
                pano.Controls.Add(labuna)
                labuna.BringToFront()

            Else

                'this will be created
                If template_count <> 0 Then

                    ' Column positions are refreshed before the cells copy their width and left
                    ' edge.
                    CALC_template_XWw()
                    For i = 0 To template_count - 1
                        If typi <> "N" Then labuna = make_a_template_AEC_labell(True, template_ID(i) & idr, template_HDR(i), pano.Height, i, "AAA")
                        If typi = "N" Then labuna = make_a_template_AEC_labell(False, template_ID(i) & idr, template_DEFval(i), pano.Height, i, "AAA")

                        pano.Controls.Add(labuna)

                    Next

                End If
            End If
        End If

        flop.Controls.Add(pano)

        Return pano.Name

    End Function

    ''' <summary>
    ''' Index of the column whose whole ID equals jep, or -1; callers pass the first character of a
    ''' cell name.
    ''' </summary>
    Private Function get_template_index_from_iddd(jep As String) As Integer
        Dim i As Integer
        If template_count = 0 Then Return -1
        For i = 0 To template_count - 1
            If template_ID(i) = jep Then Return i
        Next
        Return -1
    End Function

    Friend Sub update_tabler()
        'goes thru and updates all the X values Of the labekls
        'first all the colun widths
        'the on col width
        'the total width of the flop
        'the H W of the panels
        'the H W of the cells

        'That is it just the visual appearcane
        'is ths called when
        '1. the rows are changed
        '2. the columns are changed
        '3. the column widths are changed


        Dim tindx As Integer
        '   Calculates all the X W of the template 
        Try

            ' After an export flop can be Nothing; the call then does nothing.
            If flop Is Nothing Then Return
            CALC_template_XWw()
            Dim j As Integer

            Dim pano As Panel
            Dim lab As Label
            Dim k As Integer
            Dim disable_the_additional_rows As Boolean = False

            If flop.Controls.Count <> 0 Then
                For j = 0 To flop.Controls.Count - 1    'for all the panels
                    pano = flop.Controls(j)
                    pano.Width = flop.Width - 15

                    If pano.Name.StartsWith("N") Then pano.Height = get_row_height(Mid(pano.Tag, 1, 1)) 'for N lines 1st character determines height
                    For k = 0 To pano.Controls.Count - 1
                        lab = pano.Controls(k)
                        ' Every cell fills its row's height.
                        lab.Height = pano.Height

                        If pano.Name.StartsWith("N") Or pano.Name.StartsWith("H") Then
                            ' Header and data cells take their width and left edge from the column
                            ' named by the cell's first character.
                            tindx = get_template_index_from_iddd((Mid(lab.Name, 1, 1)))

                            If tindx < 0 Then
                                MsgBox("nugaz not found")
                            Else
                                lab.Width = template_width(tindx)
                                lab.Left = template_X(tindx)
                            End If
                        End If

                        ' The toggle state carries forward to the rows that follow, including
                        ' those under groups, until the next T row replaces it.
                        If pano.Name.StartsWith("T") Then
                            If lab.Name.StartsWith("C") Then
                                If lab.Text.StartsWith("D") Then
                                    disable_the_additional_rows = True
                                Else
                                    disable_the_additional_rows = False
                                End If
                            End If
                        End If

                        ' Only user mode locks rows of a disabled section; in design mode they
                        ' stay editable.
                        If pano.Name.StartsWith("N") Then
                            pano.Enabled = True
                            If USERmode Then
                                If disable_the_additional_rows Then pano.Enabled = False
                            End If
                        End If

                    Next
                Next
                'run the update colours of the rows


                update_row_cols()

            End If

        Catch
            MsgBox("A system error has occurred in <update_tabler>")

        End Try

    End Sub

    ''' <summary>
    ''' Maps a row height code to pixels: B is 30, C 60, D 100 and anything else 20.
    ''' </summary>
    Friend Function get_row_height(kode As String) As Short

        If kode = "B" Then Return 30
        If kode = "C" Then Return 60
        If kode = "D" Then Return 100
        Return 20
    End Function

    ''' <summary>
    ''' Recolours every cell from row type, selection and column flags. It must run after any change
    ''' to the selected row or column or to a toggle; update_tabler calls it at its end. add_grp_row
    ''' is set by a G row and cleared by a T row, so data rows between a group and the next section
    ''' use the group colours.
    ''' </summary>
    Friend Sub update_row_cols()
        Dim tempIDX As Integer
        Dim is_sel_pana As Boolean = False
        Dim k As Integer
        Dim lab As Label
        Dim vscon As Integer
        Dim pano As Panel
        Dim add_grp_row As Boolean = False
        Try
            If flop.Controls.Count <> 0 Then
                For vscon = 0 To flop.Controls.Count - 1    'for the rows on the panels
                    'for all the cellls
                    pano = flop.Controls(vscon)
                    is_sel_pana = False
                    If pano.Name = CUR_SELECTED_PANA Then is_sel_pana = True

                    If pano.Controls.Count <> 0 Then

                        For k = 0 To pano.Controls.Count - 1
                            lab = pano.Controls(k)

                            'visual indication of the selected panel = has a different backcol = SELECTED panel

                            If pano.Name.StartsWith("H") Then   'Hdr backkcoll
                                lab.BackColor = hdr_row_col

                                tempIDX = get_template_index_from_iddd(Mid(lab.Name, 1, 1)) 'the template index
                                If tempIDX < 0 Then
                                    MsgBox("nugyy not found")
                                Else
                                    ' The selected column's header is orange, or yellow when it is
                                    ' the fill column.
                                    If TEMPLATE_header_INDEx = tempIDX Then
                                        lab.BackColor = Color.Orange
                                        If decode_statt(0, template_statt(TEMPLATE_header_INDEx)) Then lab.BackColor = Color.Yellow  'the header has fill override on
                                        'the highlighted column

                                    End If

                                End If
                            End If

                            If pano.Name.StartsWith("T") Then
                                lab.BackColor = add_row_col
                                If is_sel_pana Then lab.BackColor = add_SELrow_col
                                add_grp_row = False
                                If lab.Name.StartsWith("C") Then   'the grp/add controls
                                    ' An Enabled toggle is yellow even in a selected row, because
                                    ' this colour is applied last.
                                    If lab.Text.StartsWith("E") Then lab.BackColor = Color.Yellow
                                End If
                            End If

                            If pano.Name.StartsWith("G") Then
                                lab.BackColor = grp_row_col
                                If is_sel_pana Then lab.BackColor = grp_SELrow_col
                                add_grp_row = True
                            End If

                            If pano.Name.StartsWith("N") Then 'for the data fields
                                tp = Mid(lab.Name, 1, 1)
                                tempIDX = get_template_index_from_iddd(tp)
                                If tempIDX < 0 Then
                                    MsgBox("update_row_cols nug not found")
                                Else
                                    lab.ForeColor = Color.DarkBlue
                                    If add_grp_row Then
                                        If Not decode_statt(2, template_statt(tempIDX)) Then
                                            lab.BackColor = grp_def_row_col 'coloz default/editable
                                        Else
                                            lab.ForeColor = Color.Black
                                            lab.BackColor = grp_RO_def_row_col 'colloz default READ ONLY
                                        End If
                                        ' Selection colour replaces the read-only background but
                                        ' keeps the black text.
                                        If is_sel_pana Then lab.BackColor = def_SELrow_col
                                    Else
                                        If Not decode_statt(2, template_statt(tempIDX)) Then
                                            lab.BackColor = def_row_col 'coloz default/editable
                                        Else
                                            lab.ForeColor = Color.Black
                                            lab.BackColor = def_RO_row_col 'colloz default READ ONLY
                                        End If
                                        If is_sel_pana Then lab.BackColor = def_SELrow_col
                                    End If
                                End If
                            End If
                        Next
                    End If
                Next

            End If
        Catch
            MsgBox("A system error has occurred in <update_row_cols>")

        End Try


    End Sub

    ''' <summary>
    ''' Packs flop into the '~'-token format that display_a_habitat_table reads: rule text first,
    ''' then every row's tag and name, then label values. Section and group labels are saved as name
    ''' and text. Data cells are saved with their math code only when their text differs from the
    ''' column default or the code isn't 'AAA'. For example, a cell showing default '0' with tag
    ''' 'AAA2' is skipped, because rebuilding the row restores it.
    ''' </summary>
    Friend Function packup_habitat_datar() As String
        Dim gg As String = ""
        ' The '$' token is written only when rule text is set.
        If zaxa_ruler <> "" Then gg &= "$" & zaxa_ruler & "~"
        Dim i As Integer, j As Integer

        Dim pano As Panel
        Dim lab As Label
        If flop.Controls.Count <> 0 Then
            For i = 0 To flop.Controls.Count - 1
                pano = flop.Controls(i)
                ' All rows are listed before any label, so reading them back creates every panel
                ' before a label value is looked up.
                gg &= "&" & pano.Tag.ToString & "~"
                gg &= "?" & pano.Name & "~"   'also save the name on the ROW
            Next
            For i = 0 To flop.Controls.Count - 1 'for the rows
                pano = flop.Controls(i)
                If pano.Name.StartsWith("T") Then
                    For j = 0 To pano.Controls.Count - 1
                        lab = pano.Controls(j)
                        If lab.Name.StartsWith("C") Or lab.Name.StartsWith("G") Then gg &= "!" & lab.Name & "~#" & lab.Text & "~"
                    Next
                End If
                If pano.Name.StartsWith("G") Then
                    For j = 0 To pano.Controls.Count - 1
                        lab = pano.Controls(j)
                        If lab.Name.StartsWith("Z") Then gg &= "!" & lab.Name & "~#" & lab.Text & "~"
                    Next
                End If


                If pano.Name.StartsWith("N") Then  'for the values in the controls of labels
                    For j = 0 To pano.Controls.Count - 1
                        lab = pano.Controls(j)
                        ' Characters 4 onwards of the cell tag are the column index, and
                        ' characters 1 to 3 the math code.
                        If lab.Text <> template_DEFval(Val(Mid(lab.Tag, 4))) Or Mid(lab.Tag, 1, 3) <> "AAA" Then 'no need to save def text
                            gg &= "!" & lab.Name & "~*" & Mid(lab.Tag, 1, 3) & "~#" & lab.Text & "~"
                        End If
                    Next
                End If

            Next
        End If

        Return gg
    End Function


    ''' <summary>
    ''' Information label that the message-row routines write into.
    ''' </summary>
    Friend ed_inf_lab_copy As Label

    'the edit screen for the cell
    Private Sub aec_newLAB_ADD_GRP_click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Handles clicks on a section toggle, section name or group name, and first drops any
        ' column selection. The first click on a row only selects it. A second click on the
        ' selected row acts: the toggle flips between Enabled and Disabled, and in design mode the
        ' name labels open the text editor.
        TEMPLATE_header_INDEx = -1  'cancel the hd col selecteed
        Selected_labak_ID = ""
        If Not editmode Then Return
        Try

            Dim sabak As Label
            sabak = sender
            Dim pano As Panel
            pano = sabak.Parent
            ' In user mode, groups can't be selected or changed.
            If USERmode Then If pano.Name.StartsWith("G") Then Return

            If Not USERmode Then update_GRPADD_hdr_message_row(pano)

            If CUR_SELECTED_PANA <> pano.Name Then
                CUR_SELECTED_PANA = pano.Name   'policyu - selecting a row does not enter edit mode for the col
                update_tabler()
                Return
            End If

            If sabak.Name.StartsWith("C") Then   '===============================================================================CKECKBOX
                If sabak.Text.StartsWith("E") Then sabak.Text = "Disabled" Else sabak.Text = "Enabled"

                If USERmode Then
                    ' In user mode the toggle also locks or unlocks the rows up to the next
                    ' section and re-scores, since disabled sections drop out of totals and type 4
                    ' rules.
                    If sabak.Text.StartsWith("E") Then enable_disable_additional_rows(pano.Name, True) Else enable_disable_additional_rows(pano.Name, False)
                    calc_score() 'because locking criteria during rows
                    If sabak.Text.StartsWith("E") Then 'if ENABLE then check b4 that is not more 1 enb in b4 group
                        ' Sections whose tag starts with 'B' are linked: enabling one disables
                        ' every other enabled linked section and its rows, so at most one stays
                        ' enabled; then the score is computed again.
                        If pano.Tag.ToString.StartsWith("B") Then    'if pano tag is B
                            'go thru all add rows if sect B then disabble all others
                            For i = 0 To flop.Controls.Count - 1
                                Dim pan As Panel = flop.Controls(i)
                                If pan.Name.StartsWith("T") Then
                                    If pan.Tag.ToString.StartsWith("B") Then
                                        If pan.Name <> pano.Name Then
                                            'disable all other 
                                            For j = 0 To pan.Controls.Count - 1
                                                Dim lb As Label = pan.Controls(j)
                                                If lb.Name.StartsWith("C") Then
                                                    If lb.Text.StartsWith("E") Then lb.Text = "Disabled" : enable_disable_additional_rows(pan.Name, False)
                                                End If
                                            Next j
                                        End If
                                    End If
                                End If
                            Next

                            calc_score()
                        End If  'section linked so reset any other linked row
                    End If 'if enable then check)



                End If

            End If   '===================================chck


            If Not USERmode Then

                If sabak.Name.StartsWith("Z") Then
                    tp = do_TABLE_edit_screen(3, False, sabak.Text, "Enter Text")
                    ' The editor returns this marker when cancelled, which leaves the text
                    ' unchanged.
                    If tp = "TeXtAbOrTeD" Then Return
                    sabak.Text = tp
                End If

                If sabak.Name.StartsWith("G") Then
                    tp = do_TABLE_edit_screen(3, False, sabak.Text, "Enter Text")
                    If tp = "TeXtAbOrTeD" Then Return
                    sabak.Text = tp
                End If
            End If

            ' Refreshes sizes, locks and colours after the change.
            update_tabler()


        Catch
            MsgBox("A system error has occurred in <aec_newLAB_ADD_GRP_click>")

        End Try

    End Sub

    ''' <summary>
    ''' Sets Enabled on every panel after the named one up to the next T row, group rows included;
    ''' an unknown name changes nothing.
    ''' </summary>
    Private Sub enable_disable_additional_rows(add_name As String, ena_disa As Boolean)
        Dim found_it As Boolean = False
        'disable or enable all rows after the named one 
        'untill the next T
        For i = 0 To flop.Controls.Count - 1
            If found_it = False Then
                If flop.Controls(i).Name = add_name Then found_it = True
            Else
                If flop.Controls(i).Name.StartsWith("T") Then Exit For
                flop.Controls(i).Enabled = ena_disa  'untill the next T
            End If
        Next i

    End Sub

    ''' <summary>
    ''' Finds the first row of type typi whose tag, from the sixth character onwards, equals gt, and
    ''' returns the panel's name; rules name groups and sections this way. An empty gt or no match
    ''' gives an empty string.
    ''' </summary>
    Friend Function get_panelNAME_from_tagg(gt As String, typi As String) As String
        If gt = "" Then Return ""
        For i = 0 To flop.Controls.Count - 1
            If flop.Controls(i).Name.StartsWith(typi) Then
                If Mid(flop.Controls(i).Tag.ToString, 6) = gt Then Return flop.Controls(i).Name
            End If
        Next
        Return "" 'IF NOT FOUND
    End Function
    ''' <summary>
    ''' Row panel whose name is exactly gt, or Nothing.
    ''' </summary>
    Friend Function get_panel_from_namee(gt As String) As Panel
        Dim pana As Panel
        If gt = "" Then Return Nothing
        For i = 0 To flop.Controls.Count - 1
            pana = flop.Controls(i)
            If pana.Name = gt Then Return pana
        Next
        Return Nothing 'IF NOT FOUND
    End Function

    ''' <summary>
    ''' Text of the matched label, or empty when the row or label is absent.
    ''' </summary>
    Friend Function get_label_TEXT_from_PanelTAG_and_LabIDd(panax As String, labidchax As String) As String
        Dim lab As Label
        lab = get_label_from_panelTAG_and_labIDd(panax, labidchax)
        If lab IsNot Nothing Then Return lab.Text
        Return ""
    End Function
    ''' <summary>
    ''' First data-row label, in table order, whose name starts with labidchar.
    ''' </summary>
    Friend Function get_Nlabel_from_labIDd(ByVal labidchar As String) As Label
        'by name
        Dim i As Integer, k As Integer
        Dim pano As Panel
        Dim lab As Label
        For k = 0 To flop.Controls.Count - 1
            pano = flop.Controls(k)
            If pano.Name.StartsWith("N") Then
                For i = 0 To pano.Controls.Count - 1
                    lab = pano.Controls(i)
                    If lab.Name.StartsWith(labidchar) Then Return lab
                Next
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Scans rows of any type whose tag, from the sixth character onwards, equals panam, in table
    ''' order, and returns the first label whose name starts with labidchar. An empty labidchar
    ''' matches the first label.
    ''' </summary>
    Friend Function get_label_from_panelTAG_and_labIDd(ByVal panam As String, ByVal labidchar As String) As Label
        'by name
        Dim i As Integer, k As Integer
        Dim pano As Panel
        Dim lab As Label
        If panam <> "" Then
            For k = 0 To flop.Controls.Count - 1
                pano = flop.Controls(k)
                If Mid(pano.Tag.ToString, 6) = panam Then
                    For i = 0 To pano.Controls.Count - 1
                        lab = pano.Controls(i)
                        If lab.Name.StartsWith(labidchar) Then Return lab
                    Next
                End If
            Next
        End If
        Return Nothing
    End Function


    ''' <summary>
    ''' Handles a click on a data cell. The first click on another row selects that row and, in
    ''' design mode, its column. A second click edits by column type: 1 and 100 open the text
    ''' editor, while 101, 200 and 201 show a popup of allowed values. In design mode, clicking
    ''' another column of the selected row only moves the column selection. In user mode, read-only
    ''' columns can't change, and edits re-score at once.
    ''' </summary>
    Private Sub aec_newLAB_click(ByVal sender As Object, ByVal e As System.EventArgs)  'the cell edit event
        Selected_labak_ID = ""
        If Not editmode Then Return
        Try

            Dim sabak As Label
            sabak = sender
            Dim pano As Panel
            pano = sabak.Parent
            If Not USERmode Then
                Selected_labak_ID = sabak.Name
                ' Shows the row name, the row count state and the cell's math code in the
                ' information label.
                update_hdr_message_row(pano.Tag.ToString, sabak.Tag.ToString)

            End If

            Dim i As Integer
            If CUR_SELECTED_PANA <> pano.Name Then
                CUR_SELECTED_PANA = pano.Name

                If Not USERmode Then
                    'cant select a column in USER mode
                    i = get_template_index_from_iddd((Mid(sabak.Name, 1, 1)))
                    If i < 0 Then
                        MsgBox("nug not found")
                    Else
                        If TEMPLATE_header_INDEx <> i Then
                            TEMPLATE_header_INDEx = i
                        End If
                    End If
                End If

                update_tabler()  '  picks up the new COL colours
                Return
            End If

            i = get_template_index_from_iddd((Mid(sabak.Name, 1, 1)))
            If i < 0 Then
                MsgBox("nug not found")
            Else


                If Not USERmode Then
                    If TEMPLATE_header_INDEx <> i Then
                        TEMPLATE_header_INDEx = i 'used to show which col is being edited
                        update_row_cols()
                        Return
                    End If
                End If

                If USERmode Then
                    If decode_statt(2, template_statt(i)) Then Return 'if temlate is RO then cant change value
                End If

                If template_typa(i) = 1 Then
                    tp = do_TABLE_edit_screen(3, False, sabak.Text, "Enter Text")
                    If tp = "TeXtAbOrTeD" Then Return
                    sabak.Text = tp
                    If USERmode Then calc_score()
                End If

                If template_typa(i) = 100 Then
                    tp = do_TABLE_edit_screen(3, False, sabak.Text, "Enter Text")
                    If tp = "TeXtAbOrTeD" Then Return
                    sabak.Text = tp
                    If USERmode Then calc_score()
                End If

                ' For popup columns the value is written later by aec_GP_CMS_click.
                If template_typa(i) = 101 Then loadup_SHOW_cms_remote(1, sabak)
                If template_typa(i) = 200 Then loadup_SHOW_cms_remote(2, sabak)
                If template_typa(i) = 201 Then loadup_SHOW_cms_remote(3, sabak)
            End If


        Catch
            MsgBox("A system error has occurred in <aec_newLAB_click>")

        End Try

    End Sub
    Friend Sub clear_message_row()
        ed_inf_lab_copy.BackColor = Color.GhostWhite
        ed_inf_lab_copy.Text = ""
    End Sub

    ''' <summary>
    ''' Describes a clicked group or section row using its name from the sixth tag character
    ''' onwards; a section whose tag starts with 'B' also gets a linked note.
    ''' </summary>
    Friend Sub update_GRPADD_hdr_message_row(panak_pana As Panel)
        clear_message_row()
        tp = ""
        If panak_pana.Name.StartsWith("G") Then
            ed_inf_lab_copy.Text = "Group:"
            If Mid(panak_pana.Tag.ToString, 6) <> "" Then ed_inf_lab_copy.Text &= nl & Mid(panak_pana.Tag.ToString, 6)
        End If
        If panak_pana.Name.StartsWith("T") Then
            ed_inf_lab_copy.Text = "Section:"  'but for showing linked section
            If Mid(panak_pana.Tag.ToString, 6) <> "" Then ed_inf_lab_copy.Text &= nl & Mid(panak_pana.Tag.ToString, 6)

            If Mid(panak_pana.Tag.ToString, 1, 1) = "B" Then  'if linked sect
                ed_inf_lab_copy.Text &= nl & "Section <Linked>"
            End If

        End If

    End Sub


    ''' <summary>
    ''' Describes a data row and cell: the row name from tag character 6 onwards, and 'ROW count:
    ''' OFF' when the tag's second character is 'B'. Totals count only rows with 'A' there. The
    ''' cell's math operation comes from the first character of its tag.
    ''' </summary>
    Friend Sub update_hdr_message_row(ByVal panak_TAG As String, labak_TAG As String)
        clear_message_row()
        If panak_TAG = "" Then Return

        ed_inf_lab_copy.Text &= "ROW Name: "
        If Mid(panak_TAG, 6).ToString <> "" Then
            ed_inf_lab_copy.Text &= Mid(panak_TAG, 6)
        Else
            ed_inf_lab_copy.Text &= "<not set>"
        End If
        If Mid(panak_TAG, 2, 1) = "B" Then
            ed_inf_lab_copy.Text &= nl
            ed_inf_lab_copy.Text &= "ROW count: OFF"
        End If

        If labak_TAG <> "" Then
            ed_inf_lab_copy.Text &= nl

            tp = "error"
            If labak_TAG.StartsWith("A") Then tp = "add"
            If labak_TAG.StartsWith("B") Then tp = "sub"
            If labak_TAG.StartsWith("C") Then tp = "mult"
            If labak_TAG.StartsWith("D") Then tp = "div"
            ed_inf_lab_copy.Text &= "CELL Maths: " & tp
        End If

    End Sub
    ''' <summary>
    ''' Describes column indc: header, type name, and the fill and read-only flags; a negative index
    ''' only clears the label.
    ''' </summary>
    Friend Sub update_hdr_message_column(indc As Integer)
        clear_message_row()
        If indc < 0 Then Return
        'GIVENthe ID of the column display its

        'header
        'the type of field
        'if it has fill on
        'if it has permanent RO contents
        ed_inf_lab_copy.Text = "Column: " & template_HDR(indc) & nl

        tp = "unknown"
        If template_typa(indc) = 1 Then tp = "text"
        If template_typa(indc) = 100 Then tp = "any value"
        If template_typa(indc) = 101 Then tp = "value 1-3"
        If template_typa(indc) = 200 Then tp = "state 0 or 1"
        If template_typa(indc) = 201 Then tp = "state YES or NO"

        ed_inf_lab_copy.Text &= "Type: " & tp

        If decode_statt(0, template_statt(indc)) Then
            If ed_inf_lab_copy.Text <> "" Then ed_inf_lab_copy.Text &= nl
            ed_inf_lab_copy.Text &= "Fill ON"
        End If
        If decode_statt(2, template_statt(indc)) Then
            If ed_inf_lab_copy.Text <> "" Then ed_inf_lab_copy.Text &= nl
            'so its permanent 'disabled'
            ed_inf_lab_copy.Text &= "Read Only ON"
        End If


    End Sub

    ''' <summary>
    ''' Handles a design-mode click on a header cell. The first click on a column selects it; a
    ''' second click edits its header. The prompt repeats until the trimmed text is unchanged or
    ''' differs, ignoring case, from every label in the header row. The new text also goes into
    ''' template_HDR, so it is saved with the template and becomes the name rules use for the
    ''' column.
    ''' </summary>
    Private Sub aec_HDRnewLAB_click(ByVal sender As Object, ByVal e As System.EventArgs)  'the header row edit event

        Selected_labak_ID = ""
        If USERmode Then Return
        If Not editmode Then Return
        Try

            ' Row selection is cleared so only the column is highlighted.
            CUR_SELECTED_PANA = ""
            Dim sabak As Label
            sabak = sender
            Dim pano As Panel
            pano = sabak.Parent
            ed_inf_lab_copy.Text = ""
            ed_inf_lab_copy.BackColor = Color.GhostWhite

            Dim i As Integer

            i = get_template_index_from_iddd((Mid(sabak.Name, 1, 1)))
            If i < 0 Then
                MsgBox("nug not found")
            Else
                update_hdr_message_column(i)
                If TEMPLATE_header_INDEx <> i Then
                    TEMPLATE_header_INDEx = i
                    update_row_cols()
                    Return
                End If

                Dim rd As String
                Dim j As Integer
                Do
                    rd = do_TABLE_edit_screen(3, True, sabak.Text, "Enter Header Description")
                    If rd = "TeXtAbOrTeD" Then Return
                    rd = Trim(rd)
                    ' An unchanged header in any case is accepted before the duplicate check,
                    ' which would otherwise find the cell itself.
                    If rd.ToUpper = sabak.Text.ToUpper Then Exit Do  'allowed to stay same 
                    For j = 0 To pano.Controls.Count - 1
                        If pano.Controls(j).Text.ToUpper = rd.ToUpper Then MsgBox("Header Description already used.") : rd = "TeXtAbOrTeD" : Exit For
                    Next
                    If rd <> "TeXtAbOrTeD" Then Exit Do
                Loop

                sabak.Text = rd
                template_HDR(i) = rd

                update_row_cols()
            End If

        Catch
            MsgBox("A system error has occurred in <aec_HDRnewLAB_click>")

        End Try

    End Sub
    ''' <summary>
    ''' Opens the shared text editor dialog with def_text and title tit_txt, and returns the edited
    ''' text. When the dialog reports a negative status it returns the marker 'TeXtAbOrTeD', which
    ''' every caller checks before using the result. singline selects code -4 in place of -3.
    ''' </summary>
    Friend Function do_TABLE_edit_screen(schar As Short, singline As Boolean, def_text As String, tit_txt As String) As String
        With AXIOMEDITEXT
            .atb_tb.Text = def_text
            .New_kodee = -3
            If singline Then .New_kodee = -4

            .Spec_chaz = schar
            .Allow_nothingg = True

            .Idf_index = -1

            .Text = tit_txt
            .ShowDialog()
            If .axiom_return_status < 0 Then Return "TeXtAbOrTeD"
            Return .atb_tb.Text
        End With
    End Function

    ''' <summary>
    ''' Fills the shared popup menu with the allowed values for the column kind: kind 1 gives 1 to
    ''' 3, kind 2 gives 0 and 1, and kind 3 gives NO and YES. It then remembers the cell in
    ''' GP_CMS_label and shows the menu at the mouse pointer.
    ''' </summary>
    Private Sub loadup_SHOW_cms_remote(topo As Short, sabak As Label)
        ' The click handler is attached only on first use; attaching it again would run it once
        ' per attachment.
        If GP_CMS_stat = False Then

            GP_CMS.Font = pb_txt20
            GP_CMS.Name = "cmsGP"

            AddHandler GP_CMS.ItemClicked, AddressOf aec_GP_CMS_click
            GP_CMS_stat = True
        End If
        GP_CMS_label = sabak
        GP_CMS.Items.Clear()
        If topo = 1 Then
            GP_CMS.Items.Add("1")
            GP_CMS.Items.Add("2")
            GP_CMS.Items.Add("3")
        End If
        If topo = 2 Then
            GP_CMS.Items.Add("0")
            GP_CMS.Items.Add("1")

        End If

        If topo = 3 Then
            GP_CMS.Items.Add("NO")
            GP_CMS.Items.Add("YES")

        End If

        GP_CMS.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    ''' <summary>
    ''' Writes the chosen item into the remembered cell and re-scores in user mode.
    ''' </summary>
    Private Sub aec_GP_CMS_click(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs)
        GP_CMS_label.Text = e.ClickedItem.Text
        If USERmode Then calc_score()
    End Sub
    ''' <summary>
    ''' Label named exactly lname in any row, or Nothing.
    ''' </summary>
    Friend Function FIND_control_LABELl(lname As String) As Label
        Dim i As Integer, j As Integer
        Dim pano As Panel
        Dim lab As Label
        For j = 0 To flop.Controls.Count - 1
            pano = flop.Controls(j)
            For i = 0 To pano.Controls.Count - 1
                lab = pano.Controls(i)
                If lab.Name = lname Then Return lab
            Next
        Next
        Return Nothing
    End Function


    Friend Sub unpack_RULEdatastring(wik As String)
        redim_rulea(0)
        RULE_unpack_NORULES_but_NAMEandRESULT = False
        RULE_unpack_countt = 0
        RULE_unpack_result = ""
        RULE_unpack_desc = ""
        ' ReDim Preserve down to slot 0 keeps that slot's old values, so they are cleared here;
        ' otherwise a rule could inherit fields from the previous one.
        RULE_unpack_sourceTYPe(RULE_unpack_countt) = 0
        RULE_unpack_sourceNAME(RULE_unpack_countt) = ""
        RULE_unpack_column(RULE_unpack_countt) = ""
        RULE_unpack_operation(RULE_unpack_countt) = 0
        RULE_unpack_valuee(RULE_unpack_countt) = ""
        If wik = "" Then Return

        Dim pana As String = ""
        Dim idx As Integer
        For idx = 0 To wik.Length - 1
            If wik(idx) = "^" Then

                ' The result and description tokens can appear anywhere in the rule.
                If Mid(pana, 1, 1) = "&" Then RULE_unpack_result = Mid(pana, 2) : RULE_unpack_NORULES_but_NAMEandRESULT = True
                If Mid(pana, 1, 1) = "+" Then RULE_unpack_desc = Mid(pana, 2) : RULE_unpack_NORULES_but_NAMEandRESULT = True
                If Mid(pana, 1, 1) = "@" Then RULE_unpack_column(RULE_unpack_countt) = Mid(pana, 2)
                If Mid(pana, 1, 1) = "!" Then RULE_unpack_operation(RULE_unpack_countt) = Val(Mid(pana, 2))
                If Mid(pana, 1, 1) = "/" Then RULE_unpack_sourceTYPe(RULE_unpack_countt) = Val(Mid(pana, 2))
                If Mid(pana, 1, 1) = "\" Then RULE_unpack_sourceNAME(RULE_unpack_countt) = Mid(pana, 2)


                If Mid(pana, 1, 1) = "|" Then
                    RULE_unpack_valuee(RULE_unpack_countt) = Mid(pana, 2)
                    RULE_unpack_countt += 1 'increments on end of a rule
                    'the value is the end of a rule ,   so make ready for the next rule
                    'set inits
                    redim_rulea(RULE_unpack_countt)
                    ' The new slot gets empty strings and zeros rather than keeping the default
                    ' Nothing strings.
                    RULE_unpack_sourceTYPe(RULE_unpack_countt) = 0
                    RULE_unpack_sourceNAME(RULE_unpack_countt) = ""
                    RULE_unpack_column(RULE_unpack_countt) = ""
                    RULE_unpack_operation(RULE_unpack_countt) = 0
                    RULE_unpack_valuee(RULE_unpack_countt) = ""
                End If

                pana = ""
            Else
                pana &= wik(idx)
            End If
        Next

        If RULE_unpack_countt <> 0 Then RULE_unpack_NORULES_but_NAMEandRESULT = False
    End Sub


End Module
