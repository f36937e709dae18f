''' <summary>
''' A dialog that collects settings for adding numbered objects, or plotting existing data rows,
''' along path points on the map, and reports the user's choice through vert_rettt when it closes.
''' On load it fills the target-field list and the start/end row combos from shared program state.
''' It then restores the previous session's entries from the hold_ variables, and FormClosing writes
''' them back, so settings carry over between openings. Each control change leads to
''' update_process_but, which re-checks the whole form and enables the Process button only when
''' exactly one mode is chosen and that mode's inputs pass.
''' </summary>
Friend Class add_verti
    ''' <summary>
    ''' Result code read after the form closes: -1 for cancel (also the default), 2 for pick, 10 for
    ''' add new, 11 for plot existing, 12 for plot existing as a group.
    ''' </summary>
    Friend vert_rettt As Short = -1
    ''' <summary>
    ''' Only read in this class; update_process_but refuses to report ready while it is False.
    ''' </summary>
    Friend vert_stat As Boolean = False

    Private Sub add_verti_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
        ' With no fields or no data rows, nothing is filled and the dialog closes at once.
        If fields_count = 0 Or data_count = 0 Then
            Call Me.Close() : Return
        End If
        fc_cb.Items.Clear()
        Dim nums1 As Integer
        For nums1 = 0 To fields_count - 1
            ' Only fields that pass screen_field with every flag True are offered as the target
            ' field.
            If screen_field(True, True, True, True, True, True, nums1) = True Then fc_cb.Items.Add(fields_namee(nums1))
        Next
        start_combo.Items.Clear() : end_combo.Items.Clear()
        If data_count = 0 Then GoTo pixi
        ' update_fields_userdatar loads row nums1 into unload_pt, unload_mt and unload_vt. Both
        ' combos get identical lists in row order, so a combo index equals a row index, which
        ' calc_count2 relies on.
        For nums1 = 0 To data_count - 1
            update_fields_userdatar(nums1, 1, False)
            start_combo.Items.Add(unload_pt & " - " & unload_mt & " - " & unload_vt)
            end_combo.Items.Add(unload_pt & " - " & unload_mt & " - " & unload_vt) : Next
pixi:
        ' Setting Text or Checked here fires the change handlers, so validation runs part-way
        ' through the restore; the calls at the end recompute once every saved value is in place.
        mcnt_val_tb.Text = hold_mcnt_val
        auto_cb.Checked = hold_auto
        none_cb.Checked = hold_no
        fc_cb.Text = hold_field
        st_val_tb.Text = hold_start
        end_val_tb.Text = hold_end
        oc_val_tb.Text = hold_count
        start_combo.Text = holda_start
        end_combo.Text = holda_end
        add_new_cb.Checked = hold_add
        plot_exist_cb.Checked = hold_plott
        plot_exist_mcb.Checked = hold_mplot
        inc_rb.Checked = hold_include
        copy_rb.Checked = hold_copy
        Call calc_count() : Call calc_count2()
        update_process_but()
    End Sub

    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles pick_but.Click
        vert_rettt = 2
        Call Me.Close() : Return
    End Sub

    Private Sub update_process_but()
        ' Starts from the not-ready state: all panels disabled, red label, Process off. Each
        ' failed check returns with its message and leaves that state as it is.
        ano_pana1.Enabled = False : ano_pana2.Enabled = False
        ano_pana3.Enabled = False : peo_pana1.Enabled = False
        mpeo_pana1.Enabled = False : mess_lab.BackColor = Color.LightSalmon
        pro_but.Enabled = False
        ' Counts the checked modes; the checkbox handlers already clear the other two, but this
        ' still blocks zero or several.
        Dim optt As Short = 0
        If add_new_cb.Checked = True Then optt += 1
        If plot_exist_cb.Checked = True Then optt += 1
        If plot_exist_mcb.Checked = True Then optt += 1
        If optt = 0 Then mess_lab.Text = "Select either 'Add New' or 'Plot Existing' or 'Plot Existing Group as'." : Return
        If optt > 1 Then mess_lab.Text = "Only select 1 option ('Add New' or 'Plot Existing' or 'Plot Existing Group as')" : Return
        If add_new_cb.Checked = True Or plot_exist_mcb.Checked = True Then
            ' Add New and the group plot both need a source object chosen in Form1's cb_mode list.
            If Form1.cb_mode.SelectedIndex < 0 Then mess_lab.Text = "No source object selected on Map" : Return
        End If
        If add_new_cb.Checked = True Then
            ano_pana1.Enabled = True : ano_pana2.Enabled = True : ano_pana3.Enabled = True
            If auto_cb.Checked = False And none_cb.Checked = False Then mess_lab.Text = "Select either 'Auto Number' or 'No Numbering' selectors." : Return
            ' Returns with no new message, so the label keeps whatever text it held before.
            If inc_rb.Checked = False And copy_rb.Checked = False Then Return
            If auto_cb.Checked = True Then
                If fc_cb.Text = "" Then mess_lab.Text = "Target Field not set" : Return
                ' Val gives 0 for blank or non-numeric text, so zero is treated as not entered.
                If Val(end_val_tb.Text) = 0 Or Val(st_val_tb.Text) = 0 Then mess_lab.Text = "Enter value for start or end values" : Return
                If text_chkKr(4, st_val_tb.Text, "", True, False) = False Or text_chkKr(4, end_val_tb.Text, "", True, False) = False Then mess_lab.Text = "Illegal number format on start or end values" : Return
                If Val(end_val_tb.Text) <= Val(st_val_tb.Text) Then mess_lab.Text = "End value must be higher than start value." : Return
                ' cnt_val_tb comes from calc_count: start 5 and end 6 give 2 and are rejected,
                ' while start 5 and end 7 give 3 and pass.
                If Val(cnt_val_tb.Text) < 3 Then mess_lab.Text = "Must have minimum of 3 objects to add" : Return
            Else
                If Val(oc_val_tb.Text) = 0 Then mess_lab.Text = "Enter value for object count" : Return
                If text_chkKr(4, oc_val_tb.Text, "", True, False) = False Then mess_lab.Text = "Illegal number on object count" : Return
                If Val(oc_val_tb.Text) < 3 Then mess_lab.Text = "Must have minimum of 3 objects to add" : Return
            End If
        End If
        If plot_exist_cb.Checked = True Then
            ' pec_lab is refreshed first so the count matches the current combo selections.
            peo_pana1.Enabled = True : Call calc_count2() : If Val(pec_lab.Text) <= 2 Then mess_lab.Text = "Must have minimum of 3 objects to plot" : Return
        End If
        If plot_exist_mcb.Checked = True Then
            mpeo_pana1.Enabled = True : If Val(mcnt_val_tb.Text) = 0 Then mess_lab.Text = "Enter value for object count." : Return
            If text_chkKr(4, mcnt_val_tb.Text, "", True, False) = False Then mess_lab.Text = "Illegal number on object count" : Return
            If Val(mcnt_val_tb.Text) <= 2 Then mess_lab.Text = "Must have minimum of 3 objects to plot" : Return
        End If
        ' Checked last, so this message appears only when every mode-specific input is already
        ' valid.
        If vert_stat = False Then mess_lab.Text = "No path points are plotted on map" : Return
        mess_lab.Text = "Ready to Process" : mess_lab.BackColor = Color.LightGreen : pro_but.Enabled = True
    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles pro_but.Click
        ' If both boxes were somehow checked, nothing is returned and the form stays open.
        If add_new_cb.Checked = True And plot_exist_cb.Checked = True Then Return
        If add_new_cb.Checked = True Then vert_rettt = 10
        If plot_exist_cb.Checked = True Then vert_rettt = 11
        ' If several boxes were checked, the last assignment wins.
        If plot_exist_mcb.Checked = True Then vert_rettt = 12
        Call Me.Close() : Return
    End Sub

    Private Sub Button2_Click(sender As System.Object, e As System.EventArgs) Handles Button2.Click
        vert_rettt = -1
        Call Me.Close() : Return
    End Sub

    Private Sub end_val_tb_TextChanged(sender As System.Object, e As System.EventArgs) Handles end_val_tb.TextChanged
        ' calc_count must run before update_process_but, because validation reads the cnt_val_tb
        ' value it produces.
        Call calc_count() : update_process_but() : end_val_tb.Focus() : Return
    End Sub
    ''' <summary>
    ''' Inclusive count of the whole numbers from start to end, shown in cnt_val_tb. For example,
    ''' start 10 and end 14 give 14 - 10 + 1 = 5. The box is left blank when either value fails
    ''' text_chkKr or end is not above start.
    ''' </summary>
    Private Sub calc_count()
        cnt_val_tb.Text = "" : If text_chkKr(4, st_val_tb.Text, "", True, False) = False Then Return
        If text_chkKr(4, end_val_tb.Text, "", True, False) = False Then Return
        ' CInt rounds any fractional part before the difference is taken.
        Dim stt As Integer = CInt(Val(st_val_tb.Text)) : Dim eee As Integer = CInt(Val(end_val_tb.Text))
        Dim diff As Integer = eee - stt
        If diff <= 0 Then Return
        cnt_val_tb.Text = CStr(diff + 1)
    End Sub

    Private Sub st_val_tb_TextChanged(sender As System.Object, e As System.EventArgs) Handles st_val_tb.TextChanged
        Call calc_count() : update_process_but() : st_val_tb.Focus() : Return
    End Sub


    Private Sub auto_cb_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles auto_cb.CheckedChanged
        ' Keeps the two numbering options exclusive; clearing none_cb fires its own handler, which
        ' validates again.
        If auto_cb.Checked = True Then none_cb.Checked = False
        update_process_but() : Return
    End Sub

    Private Sub none_cb_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles none_cb.CheckedChanged
        If none_cb.Checked = True Then auto_cb.Checked = False
        update_process_but() : Return
    End Sub

    Private Sub add_verti_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on every close, cancel included, so whatever was entered is restored the next time
        ' the dialog opens.
        hold_auto = auto_cb.Checked : hold_no = none_cb.Checked : hold_include = inc_rb.Checked : hold_copy = copy_rb.Checked
        hold_field = fc_cb.Text : hold_start = st_val_tb.Text : hold_end = end_val_tb.Text : hold_count = oc_val_tb.Text
        holda_start = start_combo.Text : holda_end = end_combo.Text : hold_mcnt_val = mcnt_val_tb.Text : hold_add = add_new_cb.Checked
        hold_plott = plot_exist_cb.Checked : hold_mplot = plot_exist_mcb.Checked
    End Sub

    Private Sub Label8_Click(sender As System.Object, e As System.EventArgs) Handles Label8.Click
        ' Each help label opens its own help topic through helpme.
        Call helpme("obby_overview") : Return
    End Sub

    Private Sub Label7_Click(sender As System.Object, e As System.EventArgs) Handles Label7.Click
        Call helpme("obby_inc") : Return
    End Sub

    Private Sub Label6_Click(sender As System.Object, e As System.EventArgs) Handles Label6.Click
        Call helpme("obby_no") : Return
    End Sub

    Private Sub Label14_Click(sender As System.Object, e As System.EventArgs) Handles Label14.Click
        Call helpme("obby_auto") : Return
    End Sub

    Private Sub fc_cb_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles fc_cb.SelectedIndexChanged
        Call update_process_but() : Return
    End Sub

    Private Sub copy_rb_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles copy_rb.CheckedChanged
        Call update_process_but() : Return
    End Sub

    Private Sub inc_rb_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles inc_rb.CheckedChanged
        Call update_process_but() : Return
    End Sub

    Private Sub oc_val_tb_TextChanged(sender As System.Object, e As System.EventArgs) Handles oc_val_tb.TextChanged
        Call update_process_but() : oc_val_tb.Focus() : Return
    End Sub

    Private Sub start_combo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles start_combo.SelectedIndexChanged
        Call calc_count2() : Call update_process_but() : Return
    End Sub
    ''' <summary>
    ''' Number of data rows from the start selection to the end selection, inclusive, shown in
    ''' pec_lab. For example, indices 2 and 6 give 5, and equal indices give 1. The label is left
    ''' blank when either combo has no selection or end comes before start.
    ''' </summary>
    Private Sub calc_count2()
        pec_lab.Text = "" : If start_combo.SelectedIndex < 0 Then Return
        If end_combo.SelectedIndex < 0 Then Return
        Dim stt As Integer = start_combo.SelectedIndex : Dim eee As Integer = end_combo.SelectedIndex
        Dim diff As Integer = eee - stt
        If diff < 0 Then Return
        pec_lab.Text = CStr(diff + 1)
    End Sub

    Private Sub end_combo_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles end_combo.SelectedIndexChanged
        Call calc_count2() : Call update_process_but() : Return
    End Sub

    Private Sub add_new_cb_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles add_new_cb.CheckedChanged
        ' In a single-line If, both statements after Then are conditional, so the other two boxes
        ' are cleared only when this one becomes checked.
        If add_new_cb.Checked = True Then plot_exist_mcb.Checked = False : plot_exist_cb.Checked = False
        Call update_process_but() : Return
    End Sub

    Private Sub plot_exist_cb_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles plot_exist_cb.CheckedChanged
        If plot_exist_cb.Checked = True Then add_new_cb.Checked = False : plot_exist_mcb.Checked = False
        Call update_process_but() : Return
    End Sub

    Private Sub plot_exist_mcb_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles plot_exist_mcb.CheckedChanged
        If plot_exist_mcb.Checked = True Then add_new_cb.Checked = False : plot_exist_cb.Checked = False
        Call update_process_but() : Return
    End Sub

    Private Sub cnt_val_tb_TextChanged(sender As System.Object, e As System.EventArgs) Handles cnt_val_tb.TextChanged
        ' Validation reads cnt_val_tb directly, so this handler does nothing.
        Return
    End Sub

    Private Sub pec_lab_TextChanged(sender As System.Object, e As System.EventArgs) Handles pec_lab.TextChanged
        ' pec_lab is refreshed by calc_count2 inside the callers, so this handler does nothing.
        Return
    End Sub

    Private Sub mcnt_val_tb_TextChanged(sender As System.Object, e As System.EventArgs) Handles mcnt_val_tb.TextChanged
        update_process_but() : mcnt_val_tb.Focus() : Return
    End Sub

    Private Sub Label10_Click(sender As System.Object, e As System.EventArgs) Handles Label10.Click
        Return
    End Sub
End Class
