' Drives the map settings form: on load it lists every stored drawing group by name, fills the
' symbol, colour and function lists and combo boxes, and then sets which panels and buttons can be
' used from the edit-mode flags. Each stored string in mapsett is read into the shared
' unpack_mapsett_* values through unpack_mapakk, which first clears every frame except the symbol
' and colour lists. Unless asked only to unpack data, it then fills the general fields, the layer
' lists and the function list. The function list keeps one row per unpacked function, so
' update_map_settz can copy its checks back by index and repack the current group. ig_update_setz
' stays set during loading so nothing is written back, and the form cannot close while an edit
' mode is open.
Option Strict On
Option Explicit On
Partial Friend Class map_settings
    Inherits System.Windows.Forms.Form

    Private Sub map_settings_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Closing is refused while any edit mode is open, so a half-edited item is never repacked;
        ' otherwise the current group is stored before the form goes.
        If edit_functmode = True Or edit_functmode = True Or col_edit_functmode = True Or sym_edit_functmode = True Or gen_edit_functmode = True Then
            e.Cancel = True
        Else
            update_map_settz()
        End If
    End Sub

    Private Sub map_settings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Set for the whole load so that update_map_settz returns at once while controls are being
        ' filled.
        ig_update_setz = True

        mtab.SelectedIndex = 2
        dsp_symylistt()
        dsp_collist()

        funct_cb.Items.Clear()
        ' Items follow func_stak order, index for index.
        For cas = 0 To func_stak_count - 1
            funct_cb.Items.Add(func_stak(cas))
        Next

        load_a_cb(4, sym_os_cb, False, 1, False, False, -1)
        load_a_cb(4, sym_is_cb, True, 0, False, False, -1)
        load_a_cb(1, sym_diam_cb, False, 0, False, False, -1)
        load_a_cb(1, sym_rad_cb, False, 0, False, False, -1)
        load_a_cb(1, text1_combo, True, 0, False, False, -1)
        load_a_cb(1, text2_combo, True, 0, False, False, -1)
        load_a_cb(1, text3_combo, True, 0, False, False, -1)

        lay_cb.Items.Clear()
        load_sett_cb()

        ' Runs after all lists are filled so that the enabled states match the flags; the guard is
        ' cleared only after this.
        update_menus()
        ig_update_setz = False
    End Sub

    Private Sub update_menus()
        ' The top panel is locked whenever any edit mode is open.
        If edit_functmode = True Or edit_functmode = True Or col_edit_functmode = True Or sym_edit_functmode = True Or gen_edit_functmode = True Then
            top_pana.Enabled = False
        Else
            top_pana.Enabled = True
        End If

        ' A negative index means no layer is being edited; otherwise the edit button becomes "OK"
        ' and every control that could change the layer list is locked.
        If edit_laymode_index < 0 Then
            lay_edit_but.Text = "Edit"
            edit_laya_pana.Enabled = False
            layer_lb.Enabled = True
            lcopy_but.Enabled = True
            ladd_but.Enabled = True
            ldel_but.Enabled = True
            Lcan_but.Enabled = False
            lay_edit_but.Enabled = True
            L_imp_but.Enabled = True
            L_exp_but.Enabled = True

            ' Edit, copy and delete need a selected layer, so they are disabled when nothing is
            ' selected.
            If layer_lb.SelectedIndex < 0 Then
                lay_edit_but.Enabled = False
                lcopy_but.Enabled = False
                ldel_but.Enabled = False
            End If
        Else
            lay_edit_but.Text = "OK"
            edit_laya_pana.Enabled = True
            layer_lb.Enabled = False
            lcopy_but.Enabled = False
            ladd_but.Enabled = False
            ldel_but.Enabled = False
            Lcan_but.Enabled = True
            L_imp_but.Enabled = False
            L_exp_but.Enabled = False
        End If

        If col_edit_functmode = True Then
            col_sub_pana.Enabled = True
            col_lb.Enabled = False
            col_aja_pana.Visible = False
            col_naja_pana.Visible = True
        Else
            col_sub_pana.Enabled = False
            col_aja_pana.Visible = True
            col_naja_pana.Visible = False
            col_lb.Enabled = True
        End If

        If sym_edit_functmode = True Then
            sym_sub_pana.Enabled = True
            sym_lb.Enabled = False
            sym_aja_pana.Visible = False
            sym_naja_pana.Visible = True
        Else
            sym_sub_pana.Enabled = False
            sym_aja_pana.Visible = True
            sym_naja_pana.Visible = False
            sym_lb.Enabled = True
        End If

        If edit_functmode = True Then
            sub_pana.Enabled = True
            cf_sobj_lb.Enabled = False
            aja_pana.Visible = False
            naja_pana.Visible = True
        Else
            sub_pana.Enabled = False
            aja_pana.Visible = True
            naja_pana.Visible = False
            cf_sobj_lb.Enabled = True
        End If

        If gen_edit_functmode = True Then
            gen_ebut.Text = "Update"
            main_pana.Enabled = True
        Else
            gen_ebut.Text = "Edit"
            main_pana.Enabled = False
        End If
    End Sub

    Private Sub load_sett_cb()
        If mapsett_current < 0 Then
            mtab.Enabled = False
        Else
            mtab.Enabled = True
        End If

        ms_lb.Items.Clear()
        If mapsett_count <> 0 Then
            Dim g As Integer
            ' Each entry is unpacked only to read its name, and each call overwrites the shared
            ' unpacked values.
            For g = 0 To mapsett_count - 1
                unpack_mapakk(mapsett(g), True)
                ms_lb.Items.Add(unpack_mapsett_name)
            Next
        Else
            ' With no stored groups, an empty string only clears the frames.
            unpack_mapakk("", True)
        End If
        ' Restores the shared values for the current group after the loop, so with three groups
        ' and current 0 the values from group 2 are replaced by those of group 0.
        If mapsett_current >= 0 Then unpack_mapakk(mapsett(mapsett_current), True)
        ' When there is no current group this sets -1, which leaves nothing selected.
        ms_lb.SelectedIndex = mapsett_current
    End Sub

    Private Sub clear_sett_system_except_sym_colorr()
        cf_sobj_lb.SelectedIndex = -1
        cf_sobj_lb.Items.Clear()

        lay_cb.Items.Clear()

        layer_lb.Items.Clear()

        clear_funct_framee()
        clear_layer_framee()
        clear_gen_frame()
    End Sub

    Private Sub clear_gen_frame()
        ccname_tb.Text = ""
        ccdesc_tb.Text = ""
        text1_combo.Text = ""
        text2_combo.Text = ""
        text3_combo.Text = ""
    End Sub

    Private Sub unpack_mapakk(ByVal wik As String, ByVal just_unpack_data As Boolean)
        ' Every call clears the function, layer and general frames first, so an empty or data-only
        ' unpack still leaves them blank.
        clear_sett_system_except_sym_colorr()

        If mapsett_current < 0 Then
            mtab.Enabled = False
        Else
            mtab.Enabled = True
        End If

        ' An empty string stops here, after the frames have been cleared.
        If wik = "" Then Exit Sub
        ' The unpack_mapsett_* values read below are taken after this call.
        unpack_mapset(wik)

        ' A data-only call, as used when listing names, leaves the frames empty.
        If just_unpack_data = True Then
            Exit Sub
        End If

        ccname_tb.Text = unpack_mapsett_name
        ' The stored description is passed through conv_woop_into_1310 with "^" before it is
        ' shown.
        ccdesc_tb.Text = conv_woop_into_1310(unpack_mapsett_desc, "^") 'settings menu
        text1_combo.Text = unpack_mapsett_t1
        text2_combo.Text = unpack_mapsett_t2
        text3_combo.Text = unpack_mapsett_t3

        dsp_llist() 'layers menu
        dsp_functionlist() 'common option menu
    End Sub

    Private Sub dsp_llist()
        layer_lb.Items.Clear()
        hlaya_cb.Items.Clear() 'hole dialog

        lay_cb.Items.Clear()

        ' With zero layers all three controls stay empty.
        If unpack_mapsett_layer_count = 0 Then Exit Sub

        Dim g As Integer
        ' The same names are added in the same order to all three controls.
        For g = 0 To unpack_mapsett_layer_count - 1
            lay_cb.Items.Add(unpack_mapsett_layer_name(g)) 'objects dialog

            hlaya_cb.Items.Add(unpack_mapsett_layer_name(g)) 'hole dialog
            layer_lb.Items.Add(unpack_mapsett_layer_name(g)) 'layers menu
        Next
    End Sub

    Friend Sub dsp_collist()
        col_lb.Items.Clear()
        Dim g As Integer
        ' Rows follow the index of unpack_colour_k_name.
        For g = 0 To unpack_colour_k_countt - 1
            col_lb.Items.Add(unpack_colour_k_name(g))
        Next
        ' Every combo that names a colour is refilled; a function or symbol colour may also be the
        ' layer's own colour.
        load_a_cb(3, col_cb, True, 0, False, False, -1) : col_cb.Items.Add("USE LAYER COLOUR")
        load_a_cb(3, sym_osc_cb, True, 0, False, False, -1) : sym_osc_cb.Items.Add("USE LAYER COLOUR")
        load_a_cb(3, sym_isc_cb, True, 0, False, False, -1) : sym_isc_cb.Items.Add("USE LAYER COLOUR")
        ' The hatch override and layer colour combos get no "USE LAYER COLOUR" entry; where that
        ' entry is added, it comes after the load and so is last.
        load_a_cb(3, hch_ovr_cb, True, 0, False, False, -1)
        load_a_cb(3, lay_col_cb, True, 0, False, False, -1)
    End Sub

    Friend Sub dsp_symylistt()
        sym_lb.Items.Clear()
        Dim g As Integer
        For g = 0 To unpack_symbol_k_count - 1
            sym_lb.Items.Add(unpack_symbol_k_name(g))
        Next
    End Sub

    ''' <summary>
    ''' One row per function in drawing order, checked when the function is on; rows keep the
    ''' index of the unpack_mapsett_k_* arrays (update_map_settz reads the checks back).
    ''' </summary>
    Friend Sub dsp_functionlist()
        cf_sobj_lb.Items.Clear()
        Dim g, tq As Integer
        For g = 0 To unpack_mapsett_k_count - 1
            ' A negative index means the stored function is not in func_stak.
            tq = get_functn_index(unpack_mapsett_k_functt(g))
            If tq >= 0 Then
                cf_sobj_lb.Items.Add(func_stak(tq).ToUpper & " :  " & unpack_mapsett_k_descr(g), unpack_mapsett_k_on(g))
            Else
                ' An unknown function still gets a row, which keeps the row count equal to
                ' unpack_mapsett_k_count for update_map_settz.
                cf_sobj_lb.Items.Add("[unknown]", unpack_mapsett_k_on(g))
            End If
        Next
    End Sub

    Friend Sub clear_funct_framee()
        desc_tb.Text = ""
        wd_tb.Text = ""
        sobj_cb.Checked = False
        mobj_cb.Checked = False
        mline_cb.Checked = False
        funct_cb.SelectedIndex = -1
        ' d1_cb to d8_cb must be direct children of sub_pana, since the Controls string indexer
        ' returns Nothing for a name it does not find.
        For g As Integer = 1 To 8
            sub_pana.Controls("d" & CStr(g) & "_cb").Text = ""
        Next
        lay_cb.Text = ""
        ulr_cb.Checked = False
        overide_cb.Checked = False
        col_cb.SelectedIndex = -1
        udc_cb.Checked = False
        dr_cb.Checked = False
        hatch_cb.Checked = False
        hname_cb.Text = ""
        hscale_tb.Text = ""
        hangle_tb.Text = ""
        hlaya_cb.Text = ""
        uml_cb.Checked = False
        Hulr_cb.Checked = False
        overide_hcb.Checked = False
        hch_ovr_cb.SelectedIndex = -1
        Hudc_cb.Checked = False
        ' The held rule strings are reset with the fields, so no rule from the previous function
        ' survives.
        dr_rule_hold = "" : dc_rule_holdd = "" : dlayer_rule_holddd = "" : Hlayer_rule_holdd = "" : Hc_rule_hold = ""
    End Sub

    Friend Sub clear_layer_framee()
        layer_name_tb.Text = ""
        layer_desc_tb.Text = ""
        layer_tr_tb.Text = ""
        layer_scale_tb.Text = ""
        layer_linetype_cb.Text = ""
        layer_lineweight_cb.SelectedIndex = -1
        lay_col_cb.SelectedIndex = -1
    End Sub

    ''' <summary>
    ''' layer_lb is sorted, so the layer is found by its name.
    ''' </summary>
    Friend Sub load_selected_layer()
        clear_layer_framee()
        If layer_lb.SelectedIndex < 0 Then Exit Sub
        ' A name that is not found gives a negative index, and the frame then stays cleared.
        Dim i As Integer = Form1.get_layer_index_from_name(CStr(layer_lb.SelectedItem), -1)
        If i < 0 Then Exit Sub
        layer_name_tb.Text = unpack_mapsett_layer_name(i)
        ' FindStringExact returns -1 when the stored colour name is not listed, which leaves no
        ' colour selected.
        lay_col_cb.SelectedIndex = lay_col_cb.FindStringExact(unpack_mapsett_layer_color_name(i))
        layer_linetype_cb.Text = unpack_mapsett_layer_lt(i)
        layer_scale_tb.Text = unpack_mapsett_layer_ltss(i)
        layer_lineweight_cb.SelectedIndex = layer_lineweight_cb.FindStringExact(unpack_mapsett_layer_lw(i))
        layer_tr_tb.Text = unpack_mapsett_layer_trr(i)
        layer_desc_tb.Text = unpack_mapsett_layer_desc(i)
    End Sub

    ''' <summary>
    ''' Stores the unpacked settings (with the on/off checks of the function list) back into the
    ''' current drawing group. Nothing is stored while the form loads.
    ''' </summary>
    Friend Sub update_map_settz()
        ' Nothing is stored while loading or when no group is current.
        If ig_update_setz Or mapsett_current < 0 Then Exit Sub
        ' Checks are copied only when the rows match the unpacked functions one for one; otherwise
        ' the on flags keep their unpacked values but are still repacked.
        If cf_sobj_lb.Items.Count = unpack_mapsett_k_count Then
            For g As Integer = 0 To unpack_mapsett_k_count - 1
                unpack_mapsett_k_on(g) = cf_sobj_lb.GetItemChecked(g)
            Next
        End If
        ' The current group's string is replaced by the repacked values, including the checks
        ' copied above.
        mapsett(mapsett_current) = repack_mapsett()
    End Sub
End Class
