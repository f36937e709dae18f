' Adds column, row, clipboard and map-tool commands to the main form. Menu, label and button
' handlers mostly forward to small worker methods that share the row array data, data_count,
' current_index and selected_grid_column. Column commands check the selected field's type with
' chk_quit_function_access and ask for confirmation. They then hand the work to modify_data_file
' with a numeric operation code and finish with a common refresh: set changez_database and
' edit_changes_mada, reload the combo list, flag the drawstak display for reload and reselect
' current_index. Row edits unpack the current row, change one value and repack it into
' data(current_index), and paste reads copy_buff and copy_buff_count as load_copy_bufferr last
' filled them. Map handlers mostly set map_mode, which picks the active tool and the help topic
' that mbar_cancel_help opens.
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Its only reader is the help handler, which compares it with map_mode; there it and 2001 both
    ''' open the map_circs topic.
    ''' </summary>
    Private Const drawstak_interval_before_warning As Integer = 2000

    ''' <summary>
    ''' Reorders every row by the numeric value of one field, smallest first, with one selection
    ''' pass per output row, so the work grows with the square of data_count. Val reads each value,
    ''' so text with no leading number counts as 0. Equal numbers are ordered by their text through
    ''' String.CompareTo, and rows whose text is also equal keep their original order, because only
    ''' a strictly smaller string replaces the current pick.
    ''' </summary>
    Friend Sub sort_numerically(ByVal field_namea As String)

        If chk_data_exist_messagey("") = False Then Exit Sub

        Dim idx As Integer = get_field_index_from_name(field_namea)
        If idx < 0 Then Exit Sub
        ' Types 200 and 202 are left unsorted; they are the pair that chk_quit_function_access
        ' refuses through its no_formla flag.
        If fields_typk(idx) = 200 Then Exit Sub
        If fields_typk(idx) = 202 Then Exit Sub
        If do_yesno_box("operation", "") = False Then Exit Sub
        ' The lock goes on before the row scan and is released at the end of a successful sort.
        lock_alert_message(True, "", True)

        Dim done_count As Integer = 0
        ' done collects row indexes in sorted order, doneLTJMoverride flags rows already placed,
        ' and doneUD and doneLTJM cache each row's number and text, so the passes below never
        ' unpack a row again.
        Dim done(data_count - 1) As Integer
        Dim doneLTJMoverride(data_count - 1) As Boolean
        Dim doneUD(data_count - 1) As Single
        Dim doneLTJM(data_count - 1) As String
        Dim donmin As Integer
        Dim dninput As Double
        Dim dnmin As Double
        Dim ln As String = ""
        Dim lp As Integer
        For lp = 0 To data_count - 1
            doneLTJMoverride(lp) = False
            ' update_fields_userdatar is called for each row before its fields_userdata(idx) is
            ' read, so both caches hold that row's value of the chosen field.
            update_fields_userdatar(lp, 1, False)
            doneLTJM(lp) = fields_userdata(idx)
            doneUD(lp) = Val(fields_userdata(idx))
        Next
        ' Each pass picks the unplaced row with the lowest cached number. For the texts "10",
        ' "9a", "x", "9", Val gives 10, 9, 0, 9, so the passes place "x", then "9" (it compares
        ' below "9a" on the tie), then "9a", then "10".
        Do
            donmin = -1
            dnmin = 0.0
            For lp = 0 To data_count - 1
                If doneLTJMoverride(lp) = False Then
                    dninput = doneUD(lp)
                    ' The first unplaced row met in a pass seeds the minimum, so donmin stays -1
                    ' only when every row has been placed.
                    If donmin < 0 Then
                        dnmin = dninput
                        ln = doneLTJM(lp)
                        donmin = lp
                    Else
                        If dninput < dnmin Then
                            dnmin = dninput
                            ln = doneLTJM(lp)
                            donmin = lp
                        Else
                            If dninput = dnmin Then
                                ' The pick is replaced only when this text sorts strictly before
                                ' ln. An equal text leaves the earlier row chosen, which keeps
                                ' duplicates in their old order.
                                If Not (doneLTJM(lp).CompareTo(ln) >= 0) Then
                                    dnmin = dninput
                                    donmin = lp
                                    ln = doneLTJM(lp)
                                End If
                            End If
                        End If
                    End If
                End If
            Next
            ' No unplaced row was left, so done now lists each row exactly once.
            If donmin < 0 Then
                Exit Do
            End If
            doneLTJMoverride(donmin) = True
            done(done_count) = donmin
            done_count += 1
        Loop
        ' The count check and the marker check below both run before any row moves, so a failure
        ' leaves data in its old order.
        If data_count <> done_count Then
            MsgBox("Numerical Sort: error count")
            Exit Sub
        End If


        ' The three caches are shrunk to one slot to release their memory before the second
        ' row-sized array is built.
        ReDim doneLTJMoverride(0), doneUD(0), doneLTJM(0)

        Dim built(data_count - 1) As String
        For lp = 0 To data_count - 1
            ' Every slot first gets a marker string. The check below then finds any slot that the
            ' copy through done did not overwrite.
            built(lp) = "i3gz83jfV7HHH"
        Next
        For lp = 0 To data_count - 1
            built(lp) = data(done(lp))
        Next
        For lp = 0 To data_count - 1
            If built(lp) = "i3gz83jfV7HHH" Then
                MsgBox("Numerical Sort: Verify error")
                Exit Sub
            End If
        Next

        ' data is overwritten from built only after both checks have passed.
        For lp = 0 To data_count - 1
            data(lp) = built(lp)
        Next

        ' Releases the two row-sized arrays once the new order is in data.
        ReDim built(0), done(0)

        lock_alert_message(False, "", False)
    End Sub

    ''' <summary>
    ''' Reorders rows by where their value of a type-130 field appears in that field's dropdown
    ''' list. Rows matching the first list entry come first, then those matching the second, and so
    ''' on, each group in original row order. A row whose value is not in the list is never placed,
    ''' so done_count falls short and the sort stops with the rows unchanged. For the list Low, High
    ''' and rows High, Low, High, the new order is rows 1, 0, 2.
    ''' </summary>
    Friend Sub sort_dropdown(ByVal field_namea As String)
        Dim myx As Integer
        If chk_data_exist_messagey("") = False Then Exit Sub

        Dim idx As Integer = get_field_index_from_name(field_namea)
        If idx < 0 Then Exit Sub
        If fields_typk(idx) <> 130 Then Exit Sub
        If do_yesno_box("operation", "") = False Then Exit Sub
        ' Parses fields_controldata(idx) into unpack_combo_data and unpack_combo_count. An empty
        ' list ends the sort before the lock is taken.
        unpack_combo_line_squiggleTERMy(fields_controldata(idx))
        If unpack_combo_count = 0 Then Exit Sub
        ' These arrays are sized one past their count; only the slots below the count are used.
        Dim dd(unpack_combo_count) As String
        Dim ln As Integer
        For ln = 0 To unpack_combo_count - 1
            dd(ln) = unpack_combo_data(ln)
        Next
        Dim ltm As Integer
        lock_alert_message(True, "", True)
        Dim done(data_count) As Integer
        Dim done_count As Integer = 0
        Dim doneLTJM(data_count) As Boolean
        ' The outer loop walks the list entries in order, so list order becomes row order. A
        ' duplicated list entry adds nothing on its second pass, because every row it matches is
        ' already flagged in doneLTJM.
        For ln = 0 To unpack_combo_count - 1
            For ltm = 0 To data_count - 1
                If doneLTJM(ltm) = False Then
                    ' Each unplaced row is unpacked again for every list entry, so the cost grows
                    ' with list size times row count.
                    update_fields_userdatar(ltm, 1, False)
                    If dd(ln) = fields_userdata(idx) Then
                        doneLTJM(ltm) = True
                        done(done_count) = ltm
                        done_count += 1
                    End If
                End If
            Next
        Next

        ' A shortfall means at least one row's value matched no list entry; data has not been
        ' touched yet.
        If data_count <> done_count Then
            MsgBox("error count")
            Exit Sub
        End If

        Dim built(data_count) As String
        For myx = 0 To data_count - 1
            built(myx) = "i3gz83jfV7HHH"
        Next
        ' Same marker check as the numeric sort: a slot still holding the marker stops the sort
        ' before data is overwritten.
        For myx = 0 To data_count - 1
            built(myx) = data(done(myx))
        Next
        For myx = 0 To data_count - 1
            If built(myx) = "i3gz83jfV7HHH" Then
                MsgBox("error")
                Exit Sub
            End If
        Next
        For myx = 0 To data_count - 1
            data(myx) = built(myx)
        Next
        lock_alert_message(False, "", False)

    End Sub
    ''' <summary>
    ''' Deletes through do_delete with False as its second argument; the Cut handler passes True
    ''' after filling the copy buffer.
    ''' </summary>
    Private Sub ToolStripMenuItem15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edit_scr_delete_cms.Click
        do_delete(0, False)
    End Sub


    Private Sub EraseColumnContentsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cms_clm_list_ecc.Click
        erase_column_contents()
    End Sub
    ''' <summary>
    ''' Only the no_formla flag is set, so clearing is refused just for types 200 and 202. The user
    ''' confirms, and operation code 7 runs on the selected column. Unlike the other column
    ''' commands, this one also calls set_data_map_limitz.
    ''' </summary>
    Private Sub erase_column_contents()
        If chk_quit_function_access(False, False, True, False, False) = True Then Exit Sub
        If do_yesno_box("delete_all", "") = False Then Exit Sub
        modify_data_file(7, 0, fields_namee(selected_grid_column), "", "", False)
        changez_database = True
        edit_changes_mada = True
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_data_map_limitz()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub
    Private Sub ModifyColumnContentsToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cms_clm_list_frt.Click
        ' These flags refuse types 100, 300, 200, 202 and 120; type 130 and any other code pass.
        If chk_quit_function_access(True, True, True, True, False) = True Then Exit Sub


        set_to_reload_drawstak_display()
        Dim mvmr As New mod_clm_findrep
        mvmr.tab_fr_cb_name = fields_namee(selected_grid_column)
        mvmr.ShowDialog()
        ' The change flags and the refresh follow ShowDialog whatever the dialog's outcome, since
        ' its result is not read.
        changez_database = True
        edit_changes_mada = True
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub
    ''' <summary>
    ''' Returns True when the caller must stop. It does so silently when no column is selected, or
    ''' with a message when the selected column's type code matches a flag that is set. Each flag
    ''' blocks its own codes: no_dd 130, no_cb 120, no_xyz 100, no_date 300, and no_formla both 200
    ''' and 202. For example, (True, True, True, True, False) refuses a type-120 column but lets a
    ''' type-130 column through.
    ''' </summary>
    Private Function chk_quit_function_access(ByVal no_xyz As Boolean, ByVal no_date As Boolean, ByVal no_formla As Boolean, ByVal no_cb As Boolean, ByVal no_dd As Boolean) As Boolean

        ' Checked first, because selected_grid_column is used below as an index into fields_typk.
        If selected_grid_column < 0 Then
            Return True
        End If
        Dim oky As Boolean = False
        If no_dd = True And fields_typk(selected_grid_column) = 130 Then oky = True
        If no_cb = True And fields_typk(selected_grid_column) = 120 Then oky = True
        If no_xyz = True And fields_typk(selected_grid_column) = 100 Then oky = True
        If no_date = True And fields_typk(selected_grid_column) = 300 Then oky = True
        If no_formla = True And fields_typk(selected_grid_column) = 200 Then oky = True
        If no_formla = True And fields_typk(selected_grid_column) = 202 Then oky = True
        If oky = True Then
            do_msgboz("Can not carry out operation on selected field type.", "", -1, "")
            Return True
        End If
        Return False
    End Function

    Private Sub EnterTextToColumnToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cms_clm_list_sct.Click
        set_columntextt(True)
    End Sub
    ''' <summary>
    ''' Writes one text to the selected column: operation code 8 when do_all_rows is True and 75
    ''' otherwise. The two menu items that call it differ only in that argument.
    ''' </summary>
    Private Sub set_columntextt(ByVal do_all_rows As Boolean)

        If chk_quit_function_access(True, True, True, True, False) = True Then Exit Sub

        Dim ok_carr_returns As Boolean = False
        ' Only type-130 fields allow carriage returns in the entered text.
        If fields_typk(selected_grid_column) = 130 Then
            ok_carr_returns = True
        End If
        Dim rets As String = edit_a_stringy(ok_carr_returns, selected_grid_column, "", "Enter Column Text for  " & fields_gridtitle(selected_grid_column).ToUpper, 3, True, False)
        ' The literal "<#<cancel>#>" marks a cancelled edit here and ends the command before
        ' anything is written.
        If (rets = "<#<cancel>#>") = True Then
            Exit Sub
        End If
        If do_all_rows = True Then
            modify_data_file(8, 0, fields_namee(selected_grid_column), rets, "", False)

        Else
            modify_data_file(75, 0, fields_namee(selected_grid_column), rets, "", False)

        End If
        changez_database = True
        edit_changes_mada = True
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub RemoveMandatoryErrorCheckToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RemoveMandatoryErrorCheckToolStripMenuItem.Click
        RemoveMandatoryErrorCheck()

    End Sub
    ''' <summary>
    ''' Flips fields_mandatoryy(1, column) rather than clearing it, so a second use restores the
    ''' check. Only types 200 and 202 are refused.
    ''' </summary>
    Private Sub RemoveMandatoryErrorCheck()
        If chk_quit_function_access(False, False, True, False, False) = True Then Exit Sub
        fields_mandatoryy(1, selected_grid_column) = Not (fields_mandatoryy(1, selected_grid_column))
        disp_screens(True, True, False)

        changez_database = True
        edit_changes_mada = True
    End Sub

    ''' <summary>
    ''' Fills copy_buff and copy_buff_count, which the paste methods read. With a complete block
    ''' selection (both the start and end flags set) and force_current False, it copies rows
    ''' list_select_start through list_select_end. Otherwise it copies only the current row. With no
    ''' current row it returns at once, and the buffer keeps its previous contents.
    ''' </summary>
    Private Sub load_copy_bufferr(ByVal force_current As Boolean, ByVal rem_xyz As Boolean)
        If current_index < 0 Then Exit Sub

        If force_current = False Then
            If ((list_select_stat_startt = True And list_select_stat_end = True) And force_current = False) Then
                ReDim copy_buff(list_select_end - list_select_start)
                copy_buff_count = 0

                Dim bl As Integer
                ' Indexes at or past data_count are skipped, so copy_buff can have more slots than
                ' copy_buff_count. For example, start 5 and end 8 with data_count 7 give four
                ' slots and a count of 2.
                For bl = list_select_start To list_select_end
                    If bl < data_count Then

                        copy_buff(copy_buff_count) = data(bl)
                        ' With rem_xyz, each copy passes through remove_xyzz and then
                        ' remove_any_clear_on_copy; the rows in data are not changed.
                        If rem_xyz = True Then
                            copy_buff(copy_buff_count) = remove_xyzz(copy_buff(copy_buff_count))

                            copy_buff(copy_buff_count) = remove_any_clear_on_copy(copy_buff(copy_buff_count))

                        End If
                        copy_buff_count += 1
                    End If

                Next
                ' Returning here skips the single-row fallback below.
                Exit Sub
            End If

        End If
        ReDim copy_buff(0)
        copy_buff(0) = data(current_index)
        If rem_xyz = True Then
            copy_buff(0) = remove_xyzz(copy_buff(0))
            copy_buff(0) = remove_any_clear_on_copy(copy_buff(0))


        End If

        copy_buff_count = 1
    End Sub
    Private Sub CutToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripMenuItem.Click
        ' The buffer is filled unstripped (rem_xyz False) before do_delete runs, because the rows
        ' it reads are about to be removed.
        load_copy_bufferr(False, False)
        do_delete(0, True)
    End Sub

    ''' <summary>
    ''' Inserts copy_buff after the current row: make_space opens copy_buff_count rows at
    ''' current_index + 1, and the loop fills them in buffer order. With current_index 4 and two
    ''' buffered rows, they land at 5 and 6, and row 4 stays current.
    ''' </summary>
    Private Sub paste_below_currind()

        If current_index < 0 Then Exit Sub

        If copy_buff_count = 0 Then
            Exit Sub
        End If

        changez_database = True
        edit_changes_mada = True
        ' backup_dddbase runs before make_space changes the row array.
        backup_dddbase(False)
        lock_alert_message(False, "", True)

        Dim bl As Integer
        make_space(current_index + 1, copy_buff_count)

        For bl = 0 To copy_buff_count - 1
            data(current_index + bl + 1) = copy_buff(bl)

        Next



        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        lock_alert_message(False, "", False)
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    ''' <summary>
    ''' make_space opens the gap at current_index itself, so the pasted rows take the current
    ''' position and the old current row moves down by copy_buff_count. The reselect at the end then
    ''' lands on the first pasted row. With current_index 4 and two buffered rows, they fill 4 and
    ''' 5, and the old row 4 becomes row 6.
    ''' </summary>
    Private Sub paste_above_currind()

        If current_index < 0 Then Exit Sub

        If copy_buff_count = 0 Then
            Exit Sub
        End If

        changez_database = True
        edit_changes_mada = True
        backup_dddbase(False)
        lock_alert_message(False, "", True)

        Dim bl As Integer

        make_space(current_index, copy_buff_count)

        For bl = 0 To copy_buff_count - 1
            data(current_index + bl) = copy_buff(bl)
            ' Each entry is written to data before it is stripped. This paste keeps the buffer
            ' text as copied, and only later pastes from the same buffer get the stripped form.
            copy_buff(bl) = remove_xyzz(copy_buff(bl))
            copy_buff(bl) = remove_any_clear_on_copy(copy_buff(bl))

        Next

        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        lock_alert_message(False, "", False)
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub
    Private Sub ReplaceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ReplaceToolStripMenuItem.Click
        do_paste_replace(False)

    End Sub

    Private Sub PasteBelowToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteBelowToolStripMenuItem1.Click
        paste_below_currind()
    End Sub

    Private Sub PasteAboveToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteAboveToolStripMenuItem1.Click
        paste_above_currind()
    End Sub

    Private Sub axon_strip_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles axon_strip.ItemClicked
        ' The clicked item's text is the value passed on to process_aiomclickk.
        process_aiomclickk(e.ClickedItem.Text)
    End Sub

    Private Sub axon_strip_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles axon_strip.Opening
        ' The field's present value (jolak) stands out in bold.
        For Each itm As ToolStripItem In axon_strip.Items
            itm.Font = New Font(axon_strip.Font, If(itm.Text = jolak, FontStyle.Bold, FontStyle.Regular))
        Next
    End Sub

    ''' <summary>
    ''' Applies a value chosen from axon_strip to field axom_strip_field_index of the current row.
    ''' Choosing the value already held in jolak returns at once, with the row unchanged.
    ''' </summary>
    Friend Sub process_aiomclickk(ByVal ipo As String)
        If axom_strip_field_index >= 0 Then
            axon_strip.Hide()
            unpack_data_linea(data(current_index))
            If ipo = jolak Then
                Exit Sub
            End If
            ' repack_field_into_unpstak puts the choice into the unpacked row by field name.
            ' repack_data_line then rebuilds the stored string, which replaces
            ' data(current_index).
            repack_field_into_unpstak(fields_namee(axom_strip_field_index), ipo)
            data(current_index) = repack_data_line()


            set_to_reload_drawstak_display()
            update_cb_combo_linea(current_index)
            disp_screens(True, True, False)
            changez_database = True
            edit_changes_mada = True


        End If
        ' Reset to -1 so a later item click without a newly set field changes nothing.
        axom_strip_field_index = -1
    End Sub

    ''' <summary>
    ''' Flips the current row's disabled flag by the unpack, change and repack cycle; togg_markk
    ''' does the same for the marked flag.
    ''' </summary>
    Private Sub togg_disablee()
        If current_index < 0 Then Exit Sub
        unpack_data_linea(data(current_index))
        unpack_svr_disabled = Not (unpack_svr_disabled)
        data(current_index) = repack_data_line()
        set_to_reload_drawstak_display()

        changez_database = True
        edit_changes_mada = True


        disp_screens(True, True, False)
    End Sub

    Private Sub Button3_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles es_ds_but.Click
        togg_disablee()

    End Sub

    ''' <summary>
    ''' Same cycle as togg_disablee, applied to unpack_svr_marked.
    ''' </summary>
    Private Sub togg_markk()
        If current_index < 0 Then Exit Sub
        unpack_data_linea(data(current_index))
        unpack_svr_marked = Not (unpack_svr_marked)
        data(current_index) = repack_data_line()
        set_to_reload_drawstak_display()

        changez_database = True
        edit_changes_mada = True


        set_to_reload_drawstak_display()
        disp_screens(True, True, False)
    End Sub
    Private Sub Button5_Click_2(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles es_mk_but.Click

        togg_markk()
    End Sub
    Private Sub MarkAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkAllToolStripMenuItem.Click

        mark_all_rows()
    End Sub
    ''' <summary>
    ''' Runs operation code 21 over the whole file with no field name and no confirmation.
    ''' </summary>
    Private Sub mark_all_rows()

        modify_data_file(21, 0, "", "", "", False)
        changez_database = True
        edit_changes_mada = True


        set_to_reload_drawstak_display()


        disp_screens(True, True, False)
    End Sub
    Private Sub UnMarkAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UnMarkAllToolStripMenuItem.Click
        unmark_all_rows()


    End Sub
    ''' <summary>
    ''' Code 22 is the same call that mark_column_rowss makes to clear the old marks before its own
    ''' pass.
    ''' </summary>
    Private Sub unmark_all_rows()

        modify_data_file(22, 0, "", "", "", False)
        changez_database = True
        edit_changes_mada = True

        set_to_reload_drawstak_display()

        disp_screens(True, True, False)
    End Sub

    Private Sub cms_edit_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cms_edit.Opening
        clear_list_block_stats()
    End Sub

    Private Sub cms_map_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles cms_map.Opening

        clear_list_block_stats()
    End Sub

    Private Sub SortToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cms_clm_list_scn.Click
        ' after_column_sortt runs whether or not the sort finished, so the change flags are set
        ' even when no row moved.
        sort_numerically(fields_namee(selected_grid_column))
        after_column_sortt()
    End Sub
    Private Sub after_column_sortt()
        changez_database = True
        edit_changes_mada = True
        ' The sorts leave the lock on when they stop at a count or verify error.
        lock_alert_message(False, "", False)
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub MeasureBetween2PointsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_list_measure.Click
        MeasureBetween2Points()
    End Sub
    Private Sub MeasureBetween2Points()
        ' Measuring runs with snapping on in map_mode 333; the help handler sends 333 and 334 to
        ' the map_md1 topic.
        set_snap_on()


        map_mode = 333
        disp_screens(False, False, True)
    End Sub

    Private Sub map_list_angle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_list_angle.Click
        measure_angle()
    End Sub
    Private Sub measure_angle()
        set_snap_on()
        ' Mode 335 starts the angle tool; the help handler covers 335 through 337 as map_angle.
        map_mode = 335
        disp_screens(False, False, True)
    End Sub

    Private Sub Button3_Click_3(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cana_but.Click

        ' In map_mode 9814, cancelling also lowers annotation_countt by one, clamped at 0, before
        ' reset_map_interface runs.
        If map_mode = 9814 Then
            annotation_countt = annotation_countt - 1
            If annotation_countt < 0 Then
                annotation_countt = 0
            End If
        End If

        reset_map_interface(False, False, False, False, False)

        disp_screens(False, False, True)

    End Sub

    Private Sub Label3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label3.Click
        If selected_grid_column < 0 Then Exit Sub
        ' Opens the list menu for the selected column's type, and only when a column is selected.
        activate_cms_list_dd(fields_typk(selected_grid_column))
    End Sub

    Private Sub Label7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label7.Click
        If current_index < 0 Then Exit Sub
        do_cms_list_show()
    End Sub

    Private Sub Label15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label15.Click
        ' The menu opens 20 pixels left of and 5 pixels above the pointer, in the screen
        ' coordinates that Cursor.Position gives.
        cms_clm_xyz_list.Show(Cursor.Position.X - 20, Cursor.Position.Y - 5)
    End Sub

    Private Sub Label9_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label9.Click
        helpme("list_screen")
    End Sub

    Private Sub find_next_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles find_next_but.Click
        ' A False return from find_dxf_textt is reported with the searched text.
        If find_dxf_textt(find_text) = False Then do_msgboz("No further map text [" & find_text & "] found.", "", 0, "Find Map Text")
    End Sub
    Private Sub ExtractNumberFromTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cms_clm_list_efnft.Click

        do_a_meniah(9)
    End Sub
    ''' <summary>
    ''' Shared path for the column text transforms. mei goes straight to modify_data_file as its
    ''' operation code; the menu items here pass 9, 85, 10, 11, 12, 52, 50 or 51. Types 100, 300,
    ''' 200, 202 and 120 are refused, the user confirms, and the change flags are set before the
    ''' transform runs.
    ''' </summary>
    Private Sub do_a_meniah(ByVal mei As Short)
        If chk_quit_function_access(True, True, True, True, False) = True Then Exit Sub
        If do_yesno_box("operation", "") = False Then Exit Sub
        changez_database = True
        edit_changes_mada = True
        modify_data_file(mei, 0, fields_namee(selected_grid_column), "", "", False)
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub ExtractFirstNumberFromTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractFirstNumberFromTextToolStripMenuItem.Click
        do_a_meniah(85)
    End Sub

    Private Sub ExtractFirstLetterFromTextToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractFirstLetterFromTextToolStripMenuItem.Click
        do_a_meniah(10)
    End Sub

    Private Sub ExtractTextStartingWithALetterToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExtractTextStartingWithALetterToolStripMenuItem.Click
        do_a_meniah(11)
    End Sub

    Private Sub SetEmptyFieldsToAZeroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SetEmptyFieldsToAZeroToolStripMenuItem.Click
        do_a_meniah(12)
    End Sub

    Private Sub FlipBracketedItemsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles FlipBracketedItemsToolStripMenuItem.Click
        do_a_meniah(52)
    End Sub

    Private Sub MarkAllRowsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkAllRowsToolStripMenuItem.Click
        mark_all_rows()
    End Sub

    Private Sub ToolStripMenuItem3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem3.Click
        unmark_all_rows()
    End Sub

    Private Sub MarkRowsWithDuplicatedColumnDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkRowsWithDuplicatedColumnDataToolStripMenuItem.Click
        ' Codes 25 and 27 become the marking pass that mark_column_rowss runs after clearing the
        ' old marks.
        mark_column_rowss(25)
    End Sub

    Private Sub MarkRowsWithNumericalSequenceGapsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MarkRowsWithNumericalSequenceGapsToolStripMenuItem.Click
        mark_column_rowss(27)
    End Sub
    Private Sub mark_column_rowss(ByVal mei As Short)
        ' Old marks are cleared first, so only the rows this pass finds are marked and counted.
        lock_alert_message(True, "", True)
        modify_data_file(22, 0, "", "", "", False)
        changez_database = True
        edit_changes_mada = True
        modify_data_file(mei, 0, fields_namee(selected_grid_column), "", "", False)
        do_marked_message()
        lock_alert_message(False, "", False)
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub GetFieldColumnTotalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetFieldColumnTotalToolStripMenuItem.Click
        ' Both total menu items show the same message built by get_column_totall.
        do_msgboz(get_column_totall(), "", 0, "")
    End Sub

    Private Sub GetFieldColumnValueTotalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GetFieldColumnValueTotalToolStripMenuItem.Click
        do_msgboz(get_column_totall(), "", 0, "")
    End Sub
    ''' <summary>
    ''' Adds up the selected column over all rows. Each comma item is read with Val, as the column
    ''' math does, so "2,3" counts 5 and text counts 0.
    ''' </summary>
    Private Function get_column_totall() As String
        Dim tot As Double = 0
        Dim i, v As Integer
        For i = 0 To data_count - 1
            update_fields_userdatar(i, 1, False)
            unpack_list_stringss(fields_userdata(selected_grid_column), ",")
            For v = 0 To unpack_listval_countt - 1
                tot = tot + Val(unpack_listval(v))
            Next
        Next
        ' CStr formats the total with the current culture's number format.
        Return "Column " & fields_gridtitle(selected_grid_column).ToUpper & " value total:  " & CStr(tot)
    End Function

    Private Sub EDITFIELDToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EDITFIELDToolStripMenuItem.Click
        edit_column_fieldd()
    End Sub

    Private Sub ToolStripMenuItem5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem5.Click
        edit_column_fieldd()
    End Sub
    Private Sub edit_column_fieldd()
        ' Edits the selected column's field of the current row, as a click on that cell does.
        If current_index < 0 Then Exit Sub
        ' The views refresh only when edit_the_fieldy returns True.
        If edit_the_fieldy(selected_grid_column) Then
            set_to_reload_drawstak_display()
            update_cb_combo_linea(current_index)
            disp_screens(True, True, False)
        End If
    End Sub

    Private Sub cms_clm_list_rnc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cms_clm_list_rnc.Click
        ' As with the find and replace dialog, the change flags and the refresh follow ShowDialog
        ' whatever it returned.
        Dim fr As New mod_clm_renumber
        fr.tab_fr_cb_name = fields_namee(selected_grid_column)
        fr.ShowDialog()
        changez_database = True
        edit_changes_mada = True
        loadup_cb_comboxx()
        set_to_reload_drawstak_display()
        set_cbmode_to_indezz(current_index, 0, True)
    End Sub

    Private Sub cms_clm_list_sct2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cms_clm_list_sct2.Click
        set_columntextt(False)
    End Sub

    Private Sub ToolStripMenuItem21_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem21.Click
        set_list_header_sizee(1)
    End Sub

    Private Sub ToolStripMenuItem22_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem22.Click
        set_list_header_sizee(1.5)
    End Sub

    Private Sub ToolStripMenuItem23_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem23.Click
        set_list_header_sizee(2)
    End Sub
    Private Sub set_list_header_sizee(ByVal fak As Single)
        ' The same factors as the Options screen: 1 small, 1.5 medium, 2 large.
        list_header_factorr = fak
        changez_database = True
        edit_changes_mada = True
        disp_screens(True, False, False)
    End Sub

    Private Sub ToolStripMenuItem13_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItem13.Click
        ' Notes mode (-1): the dialog loads and keeps notes_user_notes and the show-on-open flag.
        AXIOMEDITEXT.Allow_multiLine = True
        AXIOMEDITEXT.New_kodee = -1
        AXIOMEDITEXT.Spec_chaz = -1
        AXIOMEDITEXT.Allow_nothingg = True
        AXIOMEDITEXT.Allow_dropdownn = False
        AXIOMEDITEXT.Idf_index = -1
        AXIOMEDITEXT.Text = "Notes"
        AXIOMEDITEXT.ShowDialog()
        ' set_note_butcol runs once the modal dialog has closed.
        set_note_butcol()
    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        helpme("map_circs")
    End Sub

    Private Sub Label9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plot2_help_lab.Click
        helpme("map_line")
    End Sub

    Private Sub Label11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles plot_help_lab.Click
        helpme("map_type")
    End Sub

    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mbar_cancel_help.Click
        ' Chooses the help topic from map_mode. The values and ranges checked here do not overlap,
        ' so at most one topic opens, and a mode not listed opens none.
        If map_mode >= 12020 And map_mode <= 12022 Then helpme("map_sketch_rot")
        If map_mode >= 12090 And map_mode <= 12092 Then helpme("map_sketch_rot")
        If map_mode >= 12040 And map_mode <= 12042 Then helpme("map_sketch_scale")
        If map_mode >= 12045 And map_mode <= 12047 Then helpme("map_sketch_scale")
        If map_mode = 12080 Or map_mode = 12081 Then helpme("map_sketch_copy")
        If map_mode = 12085 Or map_mode = 12086 Then helpme("map_sketch_copy")
        If map_mode = 12061 Or map_mode = 12062 Then helpme("map_sketch_move")
        If map_mode = 12071 Or map_mode = 12072 Then helpme("map_sketch_move")

        If map_mode = 335 Or map_mode = 336 Or map_mode = 337 Then helpme("map_angle")
        If map_mode = 2089 Then helpme("map_img_bp")
        If map_mode = 8000 Then helpme("map_gps_bp")
        ' drawstak_interval_before_warning is 2000, so this line matches modes 2000 and 2001.
        If map_mode = drawstak_interval_before_warning Or map_mode = 2001 Then helpme("map_circs")
        If map_mode = 9813 Or map_mode = 9811 Then helpme("mbar_help_annon_pick")
        If map_mode = 9814 Or map_mode = 9800 Then helpme("mbar_help_annon_pick")

        If map_mode = 4402 Then helpme("map_add1vert")
        If map_mode = 4403 Then helpme("map_move1vert")
        If map_mode = 3950 Then helpme("map_stret")
        If map_mode = 3120 Or map_mode = 3121 Then helpme("map_sc1")
        If map_mode = 3180 Or map_mode = 3181 Then helpme("map_scalex")
        If map_mode = 3190 Or map_mode = 3191 Then helpme("map_scaley")
        If map_mode = 3130 Or map_mode = 3131 Then helpme("map_mv1")
        If map_mode = 3170 Or map_mode = 3171 Or map_mode = 3172 Or map_mode = 3173 Then helpme("map_scale4")
        If map_mode = 333 Or map_mode = 334 Then helpme("map_md1")
        If map_mode = 890 Then helpme("plot_vertice")

    End Sub

    ''' <summary>
    ''' Writes the spin value to the current image. rot_gam_select 0 stores it in map_bitmap_rotatar
    ''' and 1 stores it in map_bitmap_gammy. set_image_rotgam_setts holds ignore_rot_vuk True while
    ''' it loads the control, so those loads are not written back. No current image or a running map
    ''' also skips the write.
    ''' </summary>
    Private Sub rot_nu_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rot_nu.ValueChanged

        If ignore_rot_vuk = True Then Exit Sub
        If map_bitmapp_currentt < 0 Then Exit Sub
        If map_running = True Then Exit Sub

        If rot_gam_select = 0 Then
            map_bitmap_rotatar(map_bitmapp_currentt) = rot_nu.Value

        End If
        If rot_gam_select = 1 Then
            map_bitmap_gammy(map_bitmapp_currentt) = rot_nu.Value

        End If

        ' Only changez_database is set here, not edit_changes_mada.
        changez_database = True

        disp_screens(False, False, True)
    End Sub

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click

        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
    End Sub
    Private Sub toggle_photo_menu()
        ' Closing redraws with disp_screens(False, False, True), while opening passes True for all
        ' three; both paths close every menu first.
        If photo_menu = True Then
            close_all_menus_no_upd_menus_or_scrndsp()
            disp_screens(False, False, True)
        Else
            close_all_menus_no_upd_menus_or_scrndsp()
            photo_menu = True
            disp_screens(True, True, True)
        End If
    End Sub

    ''' <summary>
    ''' Loads rot_nu's range and value for the current image and selector while ignore_rot_vuk is
    ''' True, so rot_nu_ValueChanged writes nothing back. Rotation uses -359 to 359 in steps of 1,
    ''' and gamma uses 0.1 to 20 in steps of 0.1. With no image, the control shows 0 on a 0 to 9
    ''' range. The Catch absorbs any failed assignment, so the flag is still cleared at the end.
    ''' </summary>
    Private Sub set_image_rotgam_setts()
        ignore_rot_vuk = True
        Try
            If map_bitmapp_currentt < 0 Then
                ' Value is set to 1 before the range changes; 1 lies inside the rotation, gamma
                ' and no-image ranges alike, so it is valid whichever range was loaded before.
                rot_nu.Value = 1
                rot_nu.Minimum = 0
                rot_nu.Maximum = 9
                rot_nu.Increment = 1
                rot_nu.Value = 0
            Else
                If rot_gam_select = 0 Then
                    rot_nu.Minimum = -359
                    rot_nu.Maximum = 359
                    rot_nu.Increment = 1
                    rot_nu.Value = map_bitmap_rotatar(map_bitmapp_currentt)
                End If
                If rot_gam_select = 1 Then
                    rot_nu.Minimum = 0.1
                    rot_nu.Maximum = 20
                    rot_nu.Increment = 0.1
                    rot_nu.Value = map_bitmap_gammy(map_bitmapp_currentt)
                End If
            End If

        Catch

        End Try
        ignore_rot_vuk = False
    End Sub

    ''' <summary>
    ''' Opens the image menu after resetting the map interface, always starting on the rotation
    ''' setting (rot_gam_select 0).
    ''' </summary>
    Private Sub set_image_menu_on()
        reset_map_interface(True, True, True, True, True)
        image_menu = True
        rot_gam_select = 0
        set_image_rotgam_setts()
    End Sub

    Private Sub toggle_dxf_menuu()
        ' Both branches close all menus first; the dxf flag is set again only when it was off, so
        ' a second call leaves the menu closed. toggle_geo_menuu follows the same pattern.
        If dxf_menu = True Then
            close_all_menus_no_upd_menus_or_scrndsp()
            disp_screens(False, False, True)
        Else
            close_all_menus_no_upd_menus_or_scrndsp()
            dxf_menu = True
            disp_screens(False, False, True)
        End If

    End Sub
    Private Sub toggle_geo_menuu()
        If geo_menuu = True Then
            close_all_menus_no_upd_menus_or_scrndsp()
            disp_screens(False, False, True)
        Else
            close_all_menus_no_upd_menus_or_scrndsp()
            geo_menuu = True
            disp_screens(False, False, True)
        End If

    End Sub
    Private Sub toggle_rpa_menuu()
        ' Unlike the dxf and geo toggles, this one closes through reset_map_interface and opens
        ' without closing other menus first.
        If rpa_menu = True Then
            reset_map_interface(True, True, True, True, True)
            disp_screens(False, False, True)
        Else

            rpa_menu = True
            disp_screens(False, False, True)
        End If

    End Sub
    Private Sub toggle_image_menuu()
        If image_menu = True Then
            reset_map_interface(True, True, True, True, True)
            disp_screens(False, False, True)
        Else
            set_image_menu_on()
            disp_screens(False, False, True)
        End If
    End Sub
    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        helpme("map_img_rot")
    End Sub


    Private Sub MultiplyAllValuesByNumberToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MultiplyAllValuesByNumberToolStripMenuItem1.Click
        do_column_math(40)
    End Sub

    Private Sub DivideAllValuesByNumberToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DivideAllValuesByNumberToolStripMenuItem1.Click
        do_column_math(41)
    End Sub
    ''' <summary>
    ''' Applies one arithmetic step with a number the user enters to every row of the selected
    ''' column through modify_data_file: 40 multiply, 41 divide, 42 add, 43 subtract, as the prompt
    ''' labels show. All five flags are set, so types 100, 300, 200, 202, 120 and 130 are refused.
    ''' </summary>
    Private Sub do_column_math(ByVal modnum As Short)
        If chk_quit_function_access(True, True, True, True, True) = True Then Exit Sub


        ' A negative result from operation 200 on the column makes the user confirm before going
        ' on; a result of 0 or more goes straight on.
        If modify_data_file(200, 0, fields_namee(selected_grid_column), "", "", False) < 0 Then
            If do_yesno_box("tuxt", "") = False Then Exit Sub
        End If

        ' tp is shared form state, reused here for the prompt label.
        tp = ""
        If modnum = 40 Then tp = "Multiplication"
        If modnum = 41 Then tp = "Division"
        If modnum = 42 Then tp = "Addition"
        If modnum = 43 Then tp = "Subtraction"
        Dim res As String = do_remote_valar("Enter " & tp & " Value", 0.0F, 100.0F, "", -1)
        ' An empty reply ends the command with no change.
        If res = "" Then Exit Sub
        ' Val turns the reply into a number, so "0", "-2" and text with no leading digits all read
        ' as 0 or below and are refused for division.
        If modnum = 41 And Val(res) <= 0# Then
            do_msgboz("Can not divide by zero or negative value.", "", -1, "")
            Exit Sub
        End If
        modify_data_file(modnum, 0, fields_namee(selected_grid_column), res, "", False)
        changez_database = True
        edit_changes_mada = True
        set_to_reload_drawstak_display()
        disp_screens(True, True, True)
    End Sub



    Private Sub AddAllValluesWithNumberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddAllValluesWithNumberToolStripMenuItem.Click
        do_column_math(42)

    End Sub

    Private Sub SubtractAllValuesWithNumberToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SubtractAllValuesWithNumberToolStripMenuItem.Click
        do_column_math(43)

    End Sub


    Private Sub ConvertToUpperCaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToUpperCaseToolStripMenuItem.Click
        do_a_meniah(50)


    End Sub

    Private Sub ConvertToLowerCaseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConvertToLowerCaseToolStripMenuItem.Click
        do_a_meniah(51)

    End Sub


    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        ' The paste item is enabled only when is_clipboard_a_bitmap returns True, checked again on
        ' each opening.
        ima_paste_cms.Enabled = is_clipboard_a_bitmap()

        cms_image.Show(Cursor.Position.X, Cursor.Position.Y)

    End Sub

    Private Sub move_image_req()
        If map_bitmapp_currentt < 0 Then Exit Sub
        ' Mode 3130 starts the image move; the help handler maps 3130 and 3131 to map_mv1.
        map_mode = 3130
        disp_screens(False, False, True)

    End Sub

    Private Sub RescaleUsingDefineKnownDistanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ima_scalexy_cms.Click
        If map_bitmapp_currentt < 0 Then Exit Sub
        ' Mode 3120 starts the known-distance rescale, whose help topic is map_sc1.
        map_mode = 3120
        disp_screens(False, False, True)

    End Sub

    Private Sub RescaleUsing4PickPointsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ima_scale4_cms.Click
        If map_bitmapp_currentt < 0 Then Exit Sub
        ' The four-point rescale, like the X and Y rescales below, is refused through funcuna
        ' while the image has a nonzero rotation.
        If map_bitmap_rotatar(map_bitmapp_currentt) <> 0 Then
            funcuna()
            Exit Sub
        End If
        map_mode = 3170
        disp_screens(False, False, True)
    End Sub

    Private Sub funcuna()
        do_msgboz("Function unavailable while Image Rotate is active.", "", -1, "")
    End Sub
    ''' <summary>
    ''' Resets both scale factors to 100 * map_units_factor / map_bitmap.Width while keeping the
    ''' image's base point fixed: each offset from the base point is divided by the old scale and
    ''' multiplied by the new one.
    ''' </summary>
    Private Sub ResetScaleToZeroToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ima_reset_cms.Click
        If map_bitmapp_currentt < 0 Then Exit Sub

        If do_yesno_box("operation", "") = True Then

            scale_x3 = map_bitmap_x(map_bitmapp_currentt) - map_bitmap_bp_x(map_bitmapp_currentt)

            scale_y3 = map_bitmap_y(map_bitmapp_currentt) - map_bitmap_bp_y(map_bitmapp_currentt)

            ' With an X offset of 50, an old scale of 0.5, a width of 1000 and map_units_factor 1,
            ' the offset becomes 50 / 0.5 * 0.1 = 10, so map_bitmap_x ends 10 from the base point.
            scale_x3 = scale_x3 / map_bitmap_scale_x(map_bitmapp_currentt)
            map_bitmap_scale_x(map_bitmapp_currentt) = (100 * map_units_factor) / map_bitmap.Width
            scale_x3 = scale_x3 * map_bitmap_scale_x(map_bitmapp_currentt)
            map_bitmap_x(map_bitmapp_currentt) = map_bitmap_bp_x(map_bitmapp_currentt) + scale_x3
            scale_y3 = scale_y3 / map_bitmap_scale_y(map_bitmapp_currentt)
            ' The Y scale is also derived from map_bitmap.Width, so both axes end with the same
            ' factor.
            map_bitmap_scale_y(map_bitmapp_currentt) = (100 * map_units_factor) / map_bitmap.Width
            scale_y3 = scale_y3 * map_bitmap_scale_y(map_bitmapp_currentt)
            map_bitmap_y(map_bitmapp_currentt) = map_bitmap_bp_y(map_bitmapp_currentt) + scale_y3
            changez_database = True
            ' set_bitmap_limits runs after the new position and scales are stored, so the limits
            ' use them.
            set_bitmap_limits()
        End If
        ' The interface reset and redraw happen whether or not the user confirmed.
        reset_map_interface(False, False, False, True, True)

        disp_screens(False, False, True)
    End Sub

    Private Sub RescaleXYAxisUsingKnownDistanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ima_scalex_cms.Click
        If map_bitmapp_currentt < 0 Then Exit Sub
        If map_bitmap_rotatar(map_bitmapp_currentt) <> 0 Then
            funcuna()
            Exit Sub
        End If
        ' Mode 3180 matches the map_scalex help topic.
        map_mode = 3180
        disp_screens(False, False, True)

    End Sub

    Private Sub ScaleImageXAxisUsingKnownDistanceToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ima_scaley_cms.Click
        If map_bitmapp_currentt < 0 Then Exit Sub
        If map_bitmap_rotatar(map_bitmapp_currentt) <> 0 Then
            funcuna()
            Exit Sub
        End If
        ' Mode 3190 matches the map_scaley help topic.
        map_mode = 3190
        disp_screens(False, False, True)
    End Sub

End Class
