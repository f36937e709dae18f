Partial Class map_settings
    Inherits System.Windows.Forms.Form

#Region "rules"

#End Region

    ''' <summary>
    ''' Each label click here passes one fixed key string to helpme and does nothing else. The
    ''' handlers differ only in that key, so a new help label needs only a new key.
    ''' </summary>
    Private Sub Label60_Click(sender As Object, e As System.EventArgs) Handles Label60.Click
        helpme("mset_sym_in_col")
    End Sub

    Private Sub Label66_Click(sender As Object, e As System.EventArgs) Handles Label66.Click
        helpme("mset_fun_draw")
    End Sub

    Private Sub Label29_Click(sender As Object, e As System.EventArgs) Handles Label29.Click
        helpme("mset_fun_wid")
    End Sub

    Private Sub Label65_Click(sender As Object, e As System.EventArgs) Handles Label65.Click
        helpme("mset_fun_laya")
    End Sub

    Private Sub Label64_Click(sender As Object, e As System.EventArgs) Handles Label64.Click
        helpme("mset_fun_cola")
    End Sub

    Private Sub Label61_Click(sender As Object, e As System.EventArgs) Handles Label61.Click
        helpme("mset_fun_hatch")
    End Sub

    Private Sub Label63_Click(sender As Object, e As System.EventArgs) Handles Label63.Click
        helpme("mset_fun_hatchlay")
    End Sub

    Private Sub Label62_Click(sender As Object, e As System.EventArgs) Handles Label62.Click
        helpme("mset_fun_hatchlaycol")
    End Sub

    Private Sub Label67_Click(sender As Object, e As System.EventArgs) Handles Label67.Click
        helpme("mset_lay_text")
    End Sub

    Private Sub Label68_Click(sender As Object, e As System.EventArgs) Handles Label68.Click
        helpme("mset_lay_namek")
    End Sub

    Private Sub Label69_Click(sender As Object, e As System.EventArgs) Handles Label69.Click
        helpme("mset_lay_desck")
    End Sub

    ''' <summary>
    ''' Imports the layer list from clipboard text made by the export button below; both checks on
    ''' the text come before the overwrite prompt, so a bad clipboard never leads to a question.
    ''' </summary>
    Private Sub Button5_Click_1(sender As System.Object, e As System.EventArgs) Handles L_imp_but.Click
        Dim clip_data As IDataObject
        Try
            clip_data = Clipboard.GetDataObject()
        Catch
            ' A clipboard that can not be read (another program holds it) has none of the
            ' program's text.
            clip_data = New DataObject(DataFormats.Text, "")
        End Try
        ' Without text on the clipboard the import stops before any prompt.
        If clip_data Is Nothing OrElse Not (clip_data.GetDataPresent(DataFormats.Text)) Then
            do_a_message(4, 1, "", True)
            Exit Sub
        End If


        ' The clipboard text is trimmed before the length and marker checks, so leading or
        ' trailing spaces and blank lines do not cause a refusal.
        Dim appp As String = Trim(CStr(clip_data.GetData(DataFormats.Text)))
        ' The text must start with the same "XL88_#a#" marker that the export writes and have at
        ' least two characters after it; anything else is refused before the overwrite prompt.
        If Len(appp) < 10 Or Mid(appp, 1, 8) <> "XL88_#a#" Then
            MsgBox("Data must first be copied using the 'Export All to Clipboard' function.", MsgBoxStyle.Critical, "Data incompatible")
            Exit Sub
        End If
        If Not do_yesno_box("overwrite", "") Then Exit Sub
        ' The eight-character marker is stripped and only the text after it is handed to the layer
        ' parser.
        extract_layers_from_a_mapset(Mid(appp, 9))
        ' The layer list is redrawn before the selected layer is reloaded. The other layer
        ' handlers in this file use the same order after a change.
        dsp_llist()
        load_selected_layer()

    End Sub

    ''' <summary>
    ''' Replaces the colours with those from a template picked through
    ''' Form1.import_from_template_database. The overwrite prompt comes first, so declining leaves
    ''' the colour list and tp untouched.
    ''' </summary>
    Private Sub Button6_Click_1(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        If Not do_yesno_box("overwrite", "") Then Exit Sub
        ' tp is a form-level field, not a local. The default-colour button also writes it, so
        ' whatever it held before is replaced here.
        tp = Form1.import_from_template_database(0)
        ' An empty result skips unpacking and the confirmation, but the colour list is still
        ' redrawn and the symbol selection cleared.
        If tp <> "" Then
            unpack_colour_packk(False, tp)
            MsgBox("Colours Imported", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Alert")
        End If
        dsp_collist()
        ' The symbol selection is cleared after every colour replacement, both here and after
        ' restoring the default colours.
        sym_lb.SelectedIndex = -1

    End Sub
    ''' <summary>
    ''' Exports every layer of the working group as one clipboard string, with repack_layerz
    ''' supplying the text after the marker.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles L_exp_but.Click
        ' With no layers there is nothing to export, so the clipboard is left unchanged.
        If unpack_mapsett_layer_count = 0 Then Exit Sub
        ' This prefix must stay identical to the marker that the clipboard import checks for, or
        ' exported data will be rejected on import.
        set_clipboard_text("XL88_#a#" + repack_layerz(), True, "")

    End Sub

    Private Sub Label19_Click(sender As Object, e As System.EventArgs) Handles Label19.Click
        helpme("mset_hch_name")
    End Sub
    Private Sub Label24_Click(sender As Object, e As System.EventArgs) Handles Label24.Click
        helpme("mset_hch_scale")
    End Sub
    Private Sub Label37_Click_1(sender As System.Object, e As System.EventArgs) Handles Label37.Click
        helpme("mset_hch_angle")
    End Sub
    ''' <summary>
    ''' Shows the swatch for the function's drawing colour with the same steps as
    ''' show_colour_swatch, written out for this one box.
    ''' </summary>
    Private Sub col_cb_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles col_cb.SelectedIndexChanged
        ' "X" on a plain background stays shown when the typed name matches no colour (index below
        ' zero).
        or_col_lab.BackColor = Color.AntiqueWhite
        or_col_lab.Text = "X"
        Dim pp As Integer = get_colour_indexx(col_cb.Text)
        If pp >= 0 Then
            or_col_lab.Text = ""
            ' unpack_colour_k_col holds the ARGB value as text, as the colour store writes it with
            ' ToArgb.ToString. CInt turns it back into the signed integer that Color.FromArgb
            ' expects; for example "-1" gives opaque white.
            or_col_lab.BackColor = Color.FromArgb(CInt(unpack_colour_k_col(pp)))
        End If
    End Sub
    ''' <summary>
    ''' Restores the built-in colour set after confirmation. The string goes to the same unpacker as
    ''' a template import, so it must keep the same tagged layout.
    ''' </summary>
    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click
        ' Defaults cannot be restored while colour function edit mode is on.
        If col_edit_functmode Then Exit Sub
        If Not do_yesno_box("default_cols", "") Then Exit Sub

        ' Each colour is written as four fields tagged a, b, c and d, each ended by "~".
        tp = "acyan~bCyan~c-16711681~d4~aorange~bOrange~c-32768~d30~ared~bRed~c-65536~d1~ablue~bBlue~c-16776961~d5~agreen~bGreen~c-16711936~d3~ablack~bBlack~c-16777216~d7~amagenta~bMagenta~c-65408~d6~agrey~bGrey~c-8355712~d8~apurple~bPurple~c-8388353~d190~awhite~bWhite~c-1~d7~adark_green~bDark Green~c-16744448~d92~adark_cyan~bDark Cyan~c-16748175~d135~"
        unpack_colour_packk(False, tp)
        dsp_collist()
        sym_lb.SelectedIndex = -1


    End Sub


    Private Sub Label71_Click(sender As Object, e As System.EventArgs) Handles Label71.Click
        helpme("mset_lay_lwt")
    End Sub


    Private Sub RenameToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RenameToolStripMenuItem.Click
        ' Renaming needs a selected settings entry; a negative index means none.
        If mapsett_current < 0 Then Exit Sub
        ' do_edit_string returns "" both for a cancel and for a name made only of spaces, so
        ' neither can blank the group name.
        Dim appp As String = do_edit_string(unpack_mapsett_name, "Enter New Name", 1)
        ' An empty entry leaves the name unchanged.
        If appp = "" Then Exit Sub
        unpack_mapsett_name = appp
        ' The renamed group is stored before load_sett_cb refills the group list, so the list
        ' shows the new name.
        update_map_settz()
        load_sett_cb()
        ' Marks the template as changed so the rename is treated as an unsaved edit.
        changez_template = True
    End Sub


    Private Sub Button9_Click(sender As System.Object, e As System.EventArgs) Handles Lcan_but.Click
        ' Setting -1 leaves layer edit mode before the menus and the layer view are refreshed.
        edit_laymode_index = -1
        update_menus()
        load_selected_layer()
    End Sub

    ''' <summary>
    ''' Both colour labels run the same two calls, so clicking either one has the same effect.
    ''' </summary>
    Private Sub sc_col_lab_Click(sender As System.Object, e As System.EventArgs) Handles sc_col_lab.Click
        sikkk(False, sc_col_lab, sc_cci_lab)
        sc_col_lab = get_contrast_lab_colourr(sc_col_lab)
    End Sub
    Private Sub sc_cci_lab_Click(sender As System.Object, e As System.EventArgs) Handles sc_cci_lab.Click
        sikkk(False, sc_col_lab, sc_cci_lab)
        sc_col_lab = get_contrast_lab_colourr(sc_col_lab)
    End Sub

    Private Sub cb_info_lab_Click(sender As System.Object, e As System.EventArgs) Handles cb_info_lab.Click
        ' Only function indexes 1 and 10 have a help topic; other values do nothing.
        If true_funct_index = 1 Then
            helpme("circ_mult")
        End If
        If true_funct_index = 10 Then
            helpme("text_cent")
        End If


    End Sub

    Private Sub Button5_Click_2(sender As System.Object, e As System.EventArgs) Handles Button5.Click

        ' Edits the hatch layer rule with editor type 0. The rule stays in Hlayer_rule_holdd and
        ' only reaches a function when the function frame is stored.
        Dim layer_rule_formm As layer_rule_form = New layer_rule_form()
        layer_rule_formm.tran_rule_string = Hlayer_rule_holdd
        layer_rule_formm.rule_edit_type = 0
        layer_rule_formm.ShowDialog()

        ' The hold string is replaced by the editor's text however the dialog was closed.
        Hlayer_rule_holdd = layer_rule_formm.tran_rule_string
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here once
        ' its text has been read.
        layer_rule_formm.Dispose()

    End Sub

    Private Sub Button7_Click_1(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        ' Same steps as the hatch layer rule button, for the hatch colour rule (editor type 2).
        ' The rule is held in Hc_rule_hold until the function is stored.
        Dim layer_rule_formm As layer_rule_form = New layer_rule_form()
        layer_rule_formm.tran_rule_string = Hc_rule_hold
        layer_rule_formm.rule_edit_type = 2
        layer_rule_formm.ShowDialog()

        ' The hold string is replaced by the editor's text however the dialog was closed.
        Hc_rule_hold = layer_rule_formm.tran_rule_string
        layer_rule_formm.Dispose()

    End Sub

    Private Sub Label75_Click(sender As Object, e As System.EventArgs) Handles Label75.Click
        helpme("mset_lay_trans")
    End Sub

    Private Sub d1_cb_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles d1_cb.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Wraps edit_a_stringy for one-line prompts. schar is passed through unchanged, and each
    ''' caller in this file passes 1.
    ''' </summary>
    Friend Function do_edit_string(ByVal txt As String, ByVal tit As String, ByVal schar As Integer) As String
        ' An empty answer stands for a cancelled edit.
        Dim stk As String = edit_a_stringy(False, -1, txt, tit, schar, False, False)
        ' The cancel marker is compared before trimming, so only the exact marker counts as a
        ' cancel.
        If stk = "<#<cancel>#>" Then Return ""
        Return Trim(stk)
    End Function

    ''' <summary>
    ''' Shared form of the rule-editor buttons. The rule goes in, and the editor's text comes back
    ''' however the dialog closed, so callers assign the result straight back to their hold field.
    ''' Callers pass 0 for layer rules, 1 for the draw rule, 2 for colour rules and 3 for the symbol
    ''' outer and inner rules.
    ''' </summary>
    Private Function do_rule_edit(ByVal rul As String, ByVal typ As Integer) As String
        Dim layer_rule_formm As layer_rule_form = New layer_rule_form()
        layer_rule_formm.tran_rule_string = rul
        layer_rule_formm.rule_edit_type = typ
        layer_rule_formm.ShowDialog()
        do_rule_edit = layer_rule_formm.tran_rule_string
        layer_rule_formm.Dispose()
    End Function

    ''' <summary>
    ''' Colours the swatch label for the name in the box, or shows "X" on a plain background for a
    ''' name not in the colour list. The layer, hatch and symbol colour boxes all use it.
    ''' </summary>
    Private Sub show_colour_swatch(ByVal cb As ComboBox, ByVal lab As Label)
        lab.BackColor = Color.AntiqueWhite
        lab.Text = "X"
        Dim pp As Integer = get_colour_indexx(cb.Text)
        If pp >= 0 Then
            lab.Text = ""
            lab.BackColor = Color.FromArgb(CInt(unpack_colour_k_col(pp)))
        End If
    End Sub

    ''' <summary>
    ''' A layer named by a function or its rules that is not in the stack may be added, with the
    ''' plain defaults of a new layer.
    ''' </summary>
    Private Sub ask_add_layer(ByVal lnam As String, ByVal kee As String)
        ' Nothing is offered for an empty name or for one the stack already holds, so calling this
        ' for every rule layer prompts only for the missing ones. For example, rule layers "A" and
        ' "B" with "A" present give one prompt, for "B".
        If lnam = "" Or Form1.get_layer_index_from_name(lnam, -1) >= 0 Then Exit Sub
        If Not do_yesno_box(kee, "") Then Exit Sub
        ' The array check comes before the count is raised and the new last slot is written, as it
        ' does before every write past a count in this file.
        chk_array("mapsett_layer", 10, 1, False)
        unpack_mapsett_layer_count += 1
        copy_layer(-1, unpack_mapsett_layer_count - 1)
        unpack_mapsett_layer_name(unpack_mapsett_layer_count - 1) = lnam
        dsp_llist()
    End Sub

    ''' <summary>
    ''' Copies one layer over another; a source of -1 gives the defaults of a new layer.
    ''' </summary>
    Private Sub copy_layer(ByVal src As Integer, ByVal tar As Integer)
        ' A source below zero gives defaults: linetype "CONTINUOUS", scale "1", lineweight
        ' "default", transparency "0", and an empty name, colour and description. Callers set the
        ' name afterwards.
        If src < 0 Then
            unpack_mapsett_layer_name(tar) = "" : unpack_mapsett_layer_color_name(tar) = "" : unpack_mapsett_layer_lt(tar) = "CONTINUOUS"
            unpack_mapsett_layer_ltss(tar) = "1" : unpack_mapsett_layer_lw(tar) = "default" : unpack_mapsett_layer_trr(tar) = "0" : unpack_mapsett_layer_desc(tar) = ""
            Exit Sub
        End If
        ' Any two existing slots may be used, which lets the delete loop shift later layers down
        ' by one.
        unpack_mapsett_layer_name(tar) = unpack_mapsett_layer_name(src)
        unpack_mapsett_layer_color_name(tar) = unpack_mapsett_layer_color_name(src)
        unpack_mapsett_layer_lt(tar) = unpack_mapsett_layer_lt(src)
        unpack_mapsett_layer_ltss(tar) = unpack_mapsett_layer_ltss(src)
        unpack_mapsett_layer_lw(tar) = unpack_mapsett_layer_lw(src)
        unpack_mapsett_layer_trr(tar) = unpack_mapsett_layer_trr(src)
        unpack_mapsett_layer_desc(tar) = unpack_mapsett_layer_desc(src)
    End Sub

    ''' <summary>
    ''' Copies every stored field of one drawing function to another slot. The delete loop shifts
    ''' functions with it, and move_funct swaps through the spare slot past the last. A field added
    ''' to functions must also be added here, or copies, moves and deletes will not carry it.
    ''' </summary>
    Private Sub copy_funct(ByVal src As Integer, ByVal tar As Integer)
        unpack_mapsett_k_functt(tar) = unpack_mapsett_k_functt(src)
        unpack_mapsett_k_descr(tar) = unpack_mapsett_k_descr(src)
        unpack_mapsett_k_colr(tar) = unpack_mapsett_k_colr(src)
        unpack_mapsett_k_wid(tar) = unpack_mapsett_k_wid(src)
        unpack_mapsett_k_on(tar) = unpack_mapsett_k_on(src)
        unpack_mapsett_k_global_flagg(tar) = unpack_mapsett_k_global_flagg(src)
        unpack_mapsett_k_drr(tar) = unpack_mapsett_k_drr(src)
        unpack_mapsett_k_drrule(tar) = unpack_mapsett_k_drrule(src)
        unpack_mapsett_k_laya(tar) = unpack_mapsett_k_laya(src)
        unpack_mapsett_k_dlayrulee(tar) = unpack_mapsett_k_dlayrulee(src)
        unpack_mapsett_k_dcrule(tar) = unpack_mapsett_k_dcrule(src)
        ' diamak holds eight values per function, one for each d1 to d8 box, indexed by value
        ' first and function second.
        For v As Integer = 0 To 7
            unpack_mapsett_k_diamak(v, tar) = unpack_mapsett_k_diamak(v, src)
        Next
        unpack_mapsett_k_targ(tar) = unpack_mapsett_k_targ(src)
        unpack_mapsett_k_hona(tar) = unpack_mapsett_k_hona(src)
        unpack_mapsett_k_con(tar) = unpack_mapsett_k_con(src)
        unpack_mapsett_k_hcon(tar) = unpack_mapsett_k_hcon(src)
        unpack_mapsett_k_hlaya(tar) = unpack_mapsett_k_hlaya(src)
        unpack_mapsett_k_hscalea(tar) = unpack_mapsett_k_hscalea(src)
        unpack_mapsett_k_hanglea(tar) = unpack_mapsett_k_hanglea(src)
        unpack_mapsett_k_hcola(tar) = unpack_mapsett_k_hcola(src)
        unpack_mapsett_k_hname(tar) = unpack_mapsett_k_hname(src)
        unpack_mapsett_k_Hlayrule(tar) = unpack_mapsett_k_Hlayrule(src)
        unpack_mapsett_k_Hcrule(tar) = unpack_mapsett_k_Hcrule(src)
    End Sub

    ''' <summary>
    ''' Plays the same role as copy_funct, for symbols. diama holds seven values per symbol; the
    ''' first four feed sym_diam_cb, sym_rad_cb, sym_os_cb and sym_is_cb.
    ''' </summary>
    Private Sub copy_sym(ByVal src As Integer, ByVal tar As Integer)
        unpack_symbol_k_name(tar) = unpack_symbol_k_name(src)
        unpack_symbol_k_descc(tar) = unpack_symbol_k_descc(src)
        unpack_symbol_k_sym_l_typ_rule(tar) = unpack_symbol_k_sym_l_typ_rule(src)
        unpack_symbol_k_sym_s_typ_rule(tar) = unpack_symbol_k_sym_s_typ_rule(src)
        For v As Integer = 0 To 6
            unpack_symbol_k_diama(v, tar) = unpack_symbol_k_diama(v, src)
        Next
        unpack_symbol_k_osrule(tar) = unpack_symbol_k_osrule(src)
        unpack_symbol_k_isrule(tar) = unpack_symbol_k_isrule(src)
        unpack_symbol_k_oscrule(tar) = unpack_symbol_k_oscrule(src)
        unpack_symbol_k_iscrule(tar) = unpack_symbol_k_iscrule(src)
        unpack_symbol_k_sym_os_col(tar) = unpack_symbol_k_sym_os_col(src)
        unpack_symbol_k_sym_is_col(tar) = unpack_symbol_k_sym_is_col(src)
    End Sub

    ''' <summary>
    ''' A colour has four fields: name, description, the ARGB value as text, and the index shown in
    ''' sc_cci_lab.
    ''' </summary>
    Private Sub copy_col(ByVal src As Integer, ByVal tar As Integer)
        unpack_colour_k_name(tar) = unpack_colour_k_name(src)
        unpack_colour_k_descc(tar) = unpack_colour_k_descc(src)
        unpack_colour_k_col(tar) = unpack_colour_k_col(src)
        unpack_colour_k_coli(tar) = unpack_colour_k_coli(src)
    End Sub

#Region "drawing groups"

    ''' <summary>
    ''' Selecting a drawing group makes it the working copy. mapsett holds each group packed as a
    ''' string, and unpack_mapakk spreads the chosen one over the unpack_ fields that the rest of
    ''' the form edits.
    ''' </summary>
    Private Sub ms_lb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ms_lb.SelectedIndexChanged
        ' A ListBox reports -1 when nothing is selected; that case changes nothing here.
        If ms_lb.SelectedIndex < 0 Then Exit Sub
        ' The group being left is stored before another one is unpacked.
        If ms_lb.SelectedIndex <> mapsett_current Then update_map_settz()
        ' For example, with group 0 current, picking group 2 stores group 0 first. Picking group 0
        ' again stores nothing and unpacks group 0 afresh.
        mapsett_current = ms_lb.SelectedIndex
        unpack_mapakk(mapsett(mapsett_current), False)
        update_menus()
    End Sub

    ''' <summary>
    ''' Menu items that act on one group need a current group, and Delete All needs at least one
    ''' group. The menu opens at the button's bottom-left corner.
    ''' </summary>
    Private Sub ca_but_Click(sender As Object, e As EventArgs) Handles ca_but.Click
        CopyAddToolStripMenuItem.Enabled = mapsett_current >= 0
        DeleteToolStripMenuItem.Enabled = mapsett_current >= 0
        RenameToolStripMenuItem.Enabled = mapsett_current >= 0
        ExportToolStripMenuItem.Enabled = mapsett_current >= 0
        DeleteAllToolStripMenuItem.Enabled = mapsett_count > 0
        main_context_menu.Show(ca_but, New Point(0, ca_but.Height))
    End Sub

    Private Sub AddNewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles AddNewToolStripMenuItem.Click
        ' do_edit_string returns "" on cancel, so a cancel leaves the current group as it was.
        Dim appp As String = do_edit_string("", "Enter New Name", 1)
        If appp = "" Then Exit Sub
        ' The current group is stored before klr_mapsett runs, because the new group is packed
        ' from the working fields as klr_mapsett leaves them, plus the new name.
        update_map_settz()
        klr_mapsett()
        unpack_mapsett_name = appp
        chk_array("mapsett", 5, 1, False)
        ' The new group goes in slot mapsett_count and becomes current before the count is raised,
        ' so mapsett_current ends one below the count. For example, with 3 groups the new one
        ' takes slot 3 and the count becomes 4.
        mapsett(mapsett_count) = repack_mapsett()
        mapsett_current = mapsett_count
        mapsett_count += 1
        load_sett_cb()
        update_menus()
        changez_template = True
    End Sub

    Private Sub CopyAddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyAddToolStripMenuItem.Click
        If mapsett_current < 0 Then Exit Sub
        ' The group is stored under its own name first, so only the appended copy carries the
        ' "_copy" suffix. Afterwards the working fields and mapsett_current belong to the copy.
        update_map_settz()
        unpack_mapsett_name = unpack_mapsett_name & "_copy"
        chk_array("mapsett", 5, 1, False)
        mapsett(mapsett_count) = repack_mapsett()
        mapsett_current = mapsett_count
        mapsett_count += 1
        load_sett_cb()
        update_menus()
        changez_template = True
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If mapsett_current < 0 Then Exit Sub
        If Not do_yesno_box("delete_one", "") Then Exit Sub
        ' Later groups move down one slot to close the gap. For example, with 4 groups, deleting
        ' group 1 copies 2 to 1 and 3 to 2; slot 3 is left as it was but now lies past the count.
        For g As Integer = mapsett_current To mapsett_count - 2
            mapsett(g) = mapsett(g + 1)
        Next
        mapsett_count -= 1
        ' The current index stays at the same position, or drops to the new last group; deleting
        ' the only group leaves -1.
        If mapsett_current >= mapsett_count Then mapsett_current = mapsett_count - 1
        klr_mapsett()
        load_sett_cb()
        update_menus()
        changez_template = True
    End Sub

    Private Sub DeleteAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteAllToolStripMenuItem.Click
        If mapsett_count = 0 Then Exit Sub
        If Not do_yesno_box("delete_all", "") Then Exit Sub
        ' Only the count and current index are reset; the packed strings stay in the array, past
        ' the count.
        mapsett_count = 0
        mapsett_current = -1
        klr_mapsett()
        load_sett_cb()
        update_menus()
        changez_template = True
    End Sub

    ''' <summary>
    ''' The file holds a header line and the "*G" line of the selected group, as a template does.
    ''' </summary>
    Private Sub ExportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportToolStripMenuItem.Click
        ' The group is stored first, so the file gets it as currently edited.
        If mapsett_current < 0 Then Exit Sub
        update_map_settz()
        safd.Filter = "Map Settings Files (*.axs)|*.axs"
        If safd.ShowDialog() <> DialogResult.OK Then Exit Sub
        ' create_sw prepares the writer sw; on False the export ends without writing anything.
        If create_sw(safd.FileName) = False Then Exit Sub
        sw.WriteLine("AXmst_901_01")
        ' "*G" is put before the packed group, and the import below looks for exactly this prefix.
        sw.WriteLine("*G" & mapsett(mapsett_current))
        sw.Close()
    End Sub

    ''' <summary>
    ''' Every "*G" line of the file (a settings file or a template) is added as a new group; the
    ''' first one added becomes current.
    ''' </summary>
    Private Sub ImportToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportToolStripMenuItem.Click
        oafd.Filter = "Map Settings Files (*.axs)|*.axs|Template Files (*.axt)|*.axt"
        If oafd.ShowDialog() <> DialogResult.OK Then Exit Sub
        If open_sr(oafd.FileName) = False Then Exit Sub
        update_map_settz()
        ' first marks where new groups start, so the count afterwards shows whether any were read
        ' and which one to select.
        Dim first As Integer = mapsett_count
        Dim qtp As String
        Do While sr.Peek >= 0
            qtp = Trim(sr.ReadLine)
            ' Lines are trimmed, and only those longer than two characters that start with "*G"
            ' are taken, with the prefix removed. For example, "*Gabc" adds "abc", while a bare
            ' "*G" and the header line are skipped.
            If Len(qtp) > 2 Then If Mid(qtp, 1, 2) = "*G" Then chk_array("mapsett", 5, 1, False) : mapsett(mapsett_count) = Mid(qtp, 3) : mapsett_count += 1
        Loop
        sr.Close()
        If mapsett_count = first Then
            MsgBox("No Map Settings found in the file.", MsgBoxStyle.Critical, "Import")
            Exit Sub
        End If
        ' For example, with 2 groups and a file of 3 "*G" lines, groups 2 to 4 are added and group
        ' 2 becomes current.
        mapsett_current = first
        load_sett_cb()
        update_menus()
        changez_template = True
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' While an editor is open the tabs stay on its page.
    ''' </summary>
    Private Sub mtab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles mtab.SelectedIndexChanged
        ' ig_mtab is set while this handler moves the tab itself, because setting SelectedIndex
        ' raises this event again.
        If ig_mtab Then Exit Sub
        Dim keep As Integer = -1
        ' When several flags are on, the later tests win, so colour edit takes priority over
        ' symbol, function, layer and general edit. Tab indexes 0 to 4 follow that same order.
        If gen_edit_functmode Then keep = 0
        If edit_laymode_index >= 0 Then keep = 1
        If edit_functmode Then keep = 2
        If sym_edit_functmode Then keep = 3
        If col_edit_functmode Then keep = 4
        ' With no editor open, or with the tab already on the editor's page, the user's tab change
        ' stands.
        If keep < 0 Or keep = mtab.SelectedIndex Then Exit Sub
        ig_mtab = True
        mtab.SelectedIndex = keep
        ig_mtab = False
    End Sub

#End Region

#Region "general"

    ''' <summary>
    ''' Works as a toggle. The first click only enters general edit mode; the second copies the
    ''' boxes into the working fields and stores the group.
    ''' </summary>
    Private Sub gen_ebut_Click(sender As Object, e As EventArgs) Handles gen_ebut.Click
        If mapsett_current < 0 Then Exit Sub
        If Not gen_edit_functmode Then
            gen_edit_functmode = True
            update_menus()
            Exit Sub
        End If
        ' A name left empty keeps the previous one, so this step never leaves a group unnamed.
        If Trim(ccname_tb.Text) <> "" Then unpack_mapsett_name = Trim(ccname_tb.Text)
        unpack_mapsett_desc = conv_1310_into_woop(ccdesc_tb.Text, "^")
        unpack_mapsett_t1 = text1_combo.Text
        unpack_mapsett_t2 = text2_combo.Text
        unpack_mapsett_t3 = text3_combo.Text
        gen_edit_functmode = False
        update_map_settz()
        load_sett_cb()
        update_menus()
    End Sub

    ''' <summary>
    ''' Cancels general editing. The boxes are copied into the working fields only on commit, so the
    ''' fields still hold the saved values when the group is stored and unpacked again.
    ''' </summary>
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        gen_edit_functmode = False
        update_map_settz()
        If mapsett_current >= 0 Then unpack_mapakk(mapsett(mapsett_current), False)
        update_menus()
    End Sub

#End Region

#Region "layers"

    Private Sub layer_lb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles layer_lb.SelectedIndexChanged
        load_selected_layer()
        update_menus()
    End Sub

    Private Sub lay_col_cb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles lay_col_cb.SelectedIndexChanged
        show_colour_swatch(lay_col_cb, lay_col_lab)
    End Sub

    ''' <summary>
    ''' A new layer with the plain defaults joins the list selected and opens for editing.
    ''' </summary>
    Private Sub ladd_but_Click(sender As Object, e As EventArgs) Handles ladd_but.Click
        ' Finds a free name by adding "_1" until the lookup misses. For example, with NEW_LAYER
        ' and NEW_LAYER_1 taken, the new layer is named NEW_LAYER_1_1.
        Dim nam As String = "NEW_LAYER"
        Do While Form1.get_layer_index_from_name(nam, -1) >= 0
            nam = nam & "_1"
        Loop
        chk_array("mapsett_layer", 10, 1, False)
        unpack_mapsett_layer_count += 1
        copy_layer(-1, unpack_mapsett_layer_count - 1)
        unpack_mapsett_layer_name(unpack_mapsett_layer_count - 1) = nam
        dsp_llist()
        layer_lb.SelectedItem = nam
        ' Setting edit_laymode_index to the new last slot opens edit mode, and it also holds the
        ' tabs on the layer page.
        edit_laymode_index = unpack_mapsett_layer_count - 1
        update_menus()
    End Sub

    ''' <summary>
    ''' Another toggle. With no layer in edit, the click finds the selected layer's slot by name and
    ''' enters edit mode; otherwise it commits the frame to that slot.
    ''' </summary>
    Private Sub lay_edit_but_Click(sender As Object, e As EventArgs) Handles lay_edit_but.Click
        If edit_laymode_index < 0 Then
            If layer_lb.SelectedIndex < 0 Then Exit Sub
            edit_laymode_index = Form1.get_layer_index_from_name(layer_lb.SelectedItem, -1)
            update_menus()
            Exit Sub
        End If
        Dim nam As String = Trim(layer_name_tb.Text)
        Dim other As Integer = Form1.get_layer_index_from_name(nam, -1)
        ' The name must be non-empty and unused, but the edited layer may keep its own name. For
        ' example, editing slot 2 as "ROADS" passes when the lookup returns 2, but fails when
        ' "ROADS" is layer 0.
        If nam = "" Or (other >= 0 And other <> edit_laymode_index) Then
            MsgBox("Each layer needs a name of its own.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' The boxes are stored as typed; the scale and transparency stay text and are not checked
        ' here.
        unpack_mapsett_layer_name(edit_laymode_index) = nam
        unpack_mapsett_layer_color_name(edit_laymode_index) = lay_col_cb.Text
        unpack_mapsett_layer_lt(edit_laymode_index) = layer_linetype_cb.Text
        unpack_mapsett_layer_ltss(edit_laymode_index) = layer_scale_tb.Text
        unpack_mapsett_layer_lw(edit_laymode_index) = layer_lineweight_cb.Text
        unpack_mapsett_layer_trr(edit_laymode_index) = layer_tr_tb.Text
        unpack_mapsett_layer_desc(edit_laymode_index) = layer_desc_tb.Text
        ' Edit mode ends before the store and redraw, and the layer is then reselected by its
        ' name, which may be new.
        edit_laymode_index = -1
        update_map_settz()
        dsp_llist()
        layer_lb.SelectedItem = nam
        update_menus()
    End Sub

    Private Sub lcopy_but_Click(sender As Object, e As EventArgs) Handles lcopy_but.Click
        ' Appending "" turns a missing selection (Nothing) into a string for the lookup.
        Dim i As Integer = Form1.get_layer_index_from_name(layer_lb.SelectedItem & "", -1)
        If i < 0 Then Exit Sub
        chk_array("mapsett_layer", 10, 1, False)
        unpack_mapsett_layer_count += 1
        copy_layer(i, unpack_mapsett_layer_count - 1)
        ' The copy gets a free name by adding "_copy" until the lookup misses. "ROADS" copies to
        ' "ROADS_copy", or to "ROADS_copy_copy" if that name is taken.
        Dim nam As String = unpack_mapsett_layer_name(i) & "_copy"
        Do While Form1.get_layer_index_from_name(nam, -1) >= 0
            nam = nam & "_copy"
        Loop
        unpack_mapsett_layer_name(unpack_mapsett_layer_count - 1) = nam
        update_map_settz()
        dsp_llist()
        layer_lb.SelectedItem = nam
    End Sub

    Private Sub ldel_but_Click(sender As Object, e As EventArgs) Handles ldel_but.Click
        Dim i As Integer = Form1.get_layer_index_from_name(layer_lb.SelectedItem & "", -1)
        If i < 0 Then Exit Sub
        If Not do_yesno_box("delete_one", "") Then Exit Sub
        ' Later layers move down one slot. Deleting the last layer runs no copies and only lowers
        ' the count.
        For g As Integer = i To unpack_mapsett_layer_count - 2
            copy_layer(g + 1, g)
        Next
        unpack_mapsett_layer_count -= 1
        update_map_settz()
        dsp_llist()
        load_selected_layer()
        update_menus()
    End Sub

#End Region

#Region "drawing functions"

    ''' <summary>
    ''' While a function is being edited, a selection change must not reload the frame, or the
    ''' unsaved edits in it would be replaced.
    ''' </summary>
    Private Sub cf_sobj_lb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cf_sobj_lb.SelectedIndexChanged
        If edit_functmode Then Exit Sub
        clear_funct_framee()
        ' edit_index follows the list selection here, including -1 when nothing is selected.
        edit_index = cf_sobj_lb.SelectedIndex
        If edit_index < 0 Or edit_index >= unpack_mapsett_k_count Then
            update_menus()
            Exit Sub
        End If
        Dim i As Integer = edit_index
        ' ig_funct_cb tells the function handler that a stored function is being shown rather than
        ' a new function picked.
        ig_funct_cb = True
        funct_cb.SelectedIndex = get_functn_index(unpack_mapsett_k_functt(i))
        ig_funct_cb = False
        desc_tb.Text = unpack_mapsett_k_descr(i)
        ' targ is a bit mask: 1 for sobj_cb, 2 for mobj_cb and 4 for mline_cb. For example, a
        ' stored 5 ticks sobj_cb and mline_cb.
        sobj_cb.Checked = (unpack_mapsett_k_targ(i) And 1) = 1
        mobj_cb.Checked = (unpack_mapsett_k_targ(i) And 2) = 2
        mline_cb.Checked = (unpack_mapsett_k_targ(i) And 4) = 4
        For v As Integer = 0 To 7
            ' The d1_cb to d8_cb boxes are found by name on sub_pana, so diamak value v goes to
            ' box v+1.
            sub_pana.Controls("d" & v + 1 & "_cb").Text = unpack_mapsett_k_diamak(v, i)
        Next
        wd_tb.Text = unpack_mapsett_k_wid(i)
        ' "UsElAyErRuLe" in a layer or colour makes the drawing take it from the rule.
        ulr_cb.Checked = unpack_mapsett_k_laya(i) = "UsElAyErRuLe"
        If Not ulr_cb.Checked Then lay_cb.Text = unpack_mapsett_k_laya(i)
        dlayer_rule_holddd = unpack_mapsett_k_dlayrulee(i)
        overide_cb.Checked = unpack_mapsett_k_con(i)
        udc_cb.Checked = unpack_mapsett_k_colr(i) = "UsElAyErRuLe"
        ' FindStringExact returns -1 for a colour name not in the list, which clears the
        ' selection.
        If Not udc_cb.Checked Then col_cb.SelectedIndex = col_cb.FindStringExact(unpack_mapsett_k_colr(i))
        dc_rule_holdd = unpack_mapsett_k_dcrule(i)
        dr_cb.Checked = unpack_mapsett_k_drr(i)
        dr_rule_hold = unpack_mapsett_k_drrule(i)
        hatch_cb.Checked = unpack_mapsett_k_hona(i)
        hname_cb.Text = unpack_mapsett_k_hname(i)
        hscale_tb.Text = unpack_mapsett_k_hscalea(i)
        hangle_tb.Text = unpack_mapsett_k_hanglea(i)
        ' The hatch layer has two markers: "usemainhlayer" ticks uml_cb and "UsElAyErRuLe" ticks
        ' Hulr_cb. Only a value that is neither marker is shown as a layer name.
        uml_cb.Checked = unpack_mapsett_k_hlaya(i) = "usemainhlayer"
        Hulr_cb.Checked = unpack_mapsett_k_hlaya(i) = "UsElAyErRuLe"
        If Not uml_cb.Checked And Not Hulr_cb.Checked Then hlaya_cb.Text = unpack_mapsett_k_hlaya(i)
        Hlayer_rule_holdd = unpack_mapsett_k_Hlayrule(i)
        overide_hcb.Checked = unpack_mapsett_k_hcon(i)
        Hudc_cb.Checked = unpack_mapsett_k_hcola(i) = "UsElAyErRuLe"
        If Not Hudc_cb.Checked Then hch_ovr_cb.SelectedIndex = hch_ovr_cb.FindStringExact(unpack_mapsett_k_hcola(i))
        Hc_rule_hold = unpack_mapsett_k_Hcrule(i)
        update_menus()
    End Sub

    ''' <summary>
    ''' Names the d1 to d8 settings the chosen function reads (diamak 0 to 7 in the map drawing)
    ''' and fills their lists: layers for the merge functions, symbols for the symbol ones,
    ''' otherwise fields and variables. A value may also be typed as a number.
    ''' </summary>
    Private Sub funct_cb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles funct_cb.SelectedIndexChanged
        ' func_stak_idd maps a list position to a function number, so the Case values below are
        ' function numbers, not list indexes.
        true_funct_index = -1
        If funct_cb.SelectedIndex >= 0 Then true_funct_index = func_stak_idd(funct_cb.SelectedIndex)
        Dim labz As String = ""
        Dim kind As Integer = 1
        Select Case true_funct_index
            Case 1, 25 : labz = "Diameter|Radius|Layout"
            Case 2 : labz = "Outer Diameter|Inner Diameter|Outer Radius|Inner Radius"
            Case 3 : labz = "First Symbol|Middle Symbol|Last Symbol" : kind = 5
            Case 7 : labz = "North|South|East|West|Height"
            Case 8 : labz = "North|South|East|West|Hole Radius|Holes|X Offset|Shape"
            Case 9 : labz = "Diameter|Radius|Sides"
            Case 10 : labz = "X Offset|Y Offset|Text Height|Text|M/Line Place|M/Object Place"
            Case 12, 13 : labz = "Bearing|Length"
            Case 14 : labz = "Radius|Start Bearing|End Bearing"
            Case 15, 20 : labz = "Layer 1|Layer 2|Layer 3|Layer 4|Layer 5|Layer 6|Layer 7|Layer 8" : kind = 2
            Case 16 : labz = "Symbol" : kind = 5
            Case 17 : labz = "Radius|Top Height|Flutes|Top Offset"
            Case 18 : labz = "Offset"
            Case 19, 22 : labz = "Diameter|Radius"
            Case 21 : labz = "North|South|East|West"
            Case 23 : labz = "Diameter|Radius|Percentage"
            Case 24 : labz = "Diameter|Radius|Multiplier"
            Case 40 : labz = "Diameter|Radius|Arrow Angle|Arrow Size|Arrow Place|Offset"
        End Select
        ' For example, function 12 gives "Bearing|Length", so d1 and d2 show with those labels and
        ' d3 to d8 are hidden. An unknown function gives an empty string, which splits to one
        ' empty entry and hides all eight.
        Dim lz() As String = Split(labz, "|")
        Dim cb As ComboBox, keep As String, shw As Boolean
        For v As Integer = 0 To 7
            cb = sub_pana.Controls("d" & v + 1 & "_cb")
            shw = v <= lz.GetUpperBound(0) AndAlso lz(v) <> ""
            cb.Visible = shw
            sub_pana.Controls("d" & v + 1 & "_lab").Visible = shw
            sub_pana.Controls("d" & v + 1 & "_lab").Text = ""
            If shw Then
                sub_pana.Controls("d" & v + 1 & "_lab").Text = lz(v) & ":"
                ' While a stored function is shown its values stay; a newly chosen function starts
                ' empty.
                keep = cb.Text
                load_a_cb(kind, cb, True, 0, False, False, -1)
                If ig_funct_cb Then cb.Text = keep
            End If
        Next
        ' For the text function (10), the d4 label is hidden and set_text_but is brought to the
        ' front, so the text is set through the editor button.
        set_text_but.Visible = true_funct_index = 10
        If true_funct_index = 10 Then d4_lab.Visible = False : set_text_but.BringToFront()
        cb_info_lab.Visible = true_funct_index = 1 Or true_funct_index = 10
    End Sub

    ''' <summary>
    ''' The text of a Text Line function is a rule of up to five sections per line (field names
    ''' and the separators between them). It is edited one line per text line, sections split by
    ''' "\", which the text check (13) accepts.
    ''' </summary>
    Private Sub set_text_but_Click(sender As Object, e As EventArgs) Handles set_text_but.Click
        ' The stored text joins sections with "Á" and ends each line with "ÁÓ". The pair is
        ' replaced first, because replacing the single "Á" first would leave a stray "Ó" at each
        ' line end.
        Dim stk As String = d4_cb.Text.Replace("ÁÓ", vbCrLf).Replace("Á", "\")
        stk = edit_a_stringy(False, -1, stk, "Set Text (sections split by \)", 13, True, True)
        If stk = "<#<cancel>#>" Then Exit Sub
        Dim rr As String = ""
        ' For example, the lines "name\type" and "size" become "nameÁtypeÁÓsizeÁÓ". Blank lines
        ' are dropped, and carriage returns are removed so CRLF and LF endings split the same way.
        For Each ln As String In Split(stk.Replace(vbCr, ""), vbLf)
            If Trim(ln) <> "" Then rr = rr & ln.Replace("\", "Á") & "ÁÓ"
        Next
        d4_cb.Text = rr
    End Sub

    Private Sub hch_ovr_cb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles hch_ovr_cb.SelectedIndexChanged
        show_colour_swatch(hch_ovr_cb, hch_ovr_lab)
    End Sub

    ''' <summary>
    ''' The three rule buttons of the function frame change only their hold fields; nothing reaches
    ''' a function until the frame is stored.
    ''' </summary>
    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        dlayer_rule_holddd = do_rule_edit(dlayer_rule_holddd, 0)
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        dc_rule_holdd = do_rule_edit(dc_rule_holdd, 2)
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        dr_rule_hold = do_rule_edit(dr_rule_hold, 1)
    End Sub

    ''' <summary>
    ''' The working group is stored and the selection and frame are cleared. just_added marks the
    ''' edit as a new function, which is appended only when stored.
    ''' </summary>
    Private Sub aja_add_but_Click(sender As Object, e As EventArgs) Handles aja_add_but.Click
        If mapsett_current < 0 Then Exit Sub
        update_map_settz()
        cf_sobj_lb.SelectedIndex = -1
        clear_funct_framee()
        just_added = True
        edit_functmode = True
        update_menus()
    End Sub

    ''' <summary>
    ''' edit_index is taken from the selection again, so the later store writes back into the same
    ''' slot.
    ''' </summary>
    Private Sub aja_edit_but_Click(sender As Object, e As EventArgs) Handles aja_edit_but.Click
        If cf_sobj_lb.SelectedIndex < 0 Then Exit Sub
        update_map_settz()
        edit_index = cf_sobj_lb.SelectedIndex
        just_added = False
        edit_functmode = True
        update_menus()
    End Sub

    ''' <summary>
    ''' Stores the function frame (a new function goes last, switched on), then offers to add any
    ''' named layer that is missing from the stack.
    ''' </summary>
    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        If funct_cb.SelectedIndex < 0 Then
            MsgBox("Select a Function.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' A new function is appended at the end and switched on. An edited function keeps its on
        ' flag, which the frame does not show.
        If just_added Then
            chk_array("mapsett_komms", 10, 1, False)
            unpack_mapsett_k_count += 1
            edit_index = unpack_mapsett_k_count - 1
            unpack_mapsett_k_on(edit_index) = True
        End If
        Dim i As Integer = edit_index
        unpack_mapsett_k_functt(i) = func_stak_idd(funct_cb.SelectedIndex)
        unpack_mapsett_k_descr(i) = desc_tb.Text
        ' For example, ticking sobj_cb and mobj_cb gives 1 + 2 = 3.
        unpack_mapsett_k_targ(i) = 0
        If sobj_cb.Checked Then unpack_mapsett_k_targ(i) += 1
        If mobj_cb.Checked Then unpack_mapsett_k_targ(i) += 2
        If mline_cb.Checked Then unpack_mapsett_k_targ(i) += 4
        For v As Integer = 0 To 7
            unpack_mapsett_k_diamak(v, i) = sub_pana.Controls("d" & v + 1 & "_cb").Text
        Next
        unpack_mapsett_k_wid(i) = wd_tb.Text
        ' With the rule box ticked, the marker is stored instead of a layer name, and the frame
        ' reader turns it back into the tick.
        unpack_mapsett_k_laya(i) = IIf(ulr_cb.Checked, "UsElAyErRuLe", lay_cb.Text)
        unpack_mapsett_k_dlayrulee(i) = dlayer_rule_holddd
        unpack_mapsett_k_con(i) = overide_cb.Checked
        unpack_mapsett_k_colr(i) = IIf(udc_cb.Checked, "UsElAyErRuLe", col_cb.Text)
        unpack_mapsett_k_dcrule(i) = dc_rule_holdd
        unpack_mapsett_k_drr(i) = dr_cb.Checked
        unpack_mapsett_k_drrule(i) = dr_rule_hold
        unpack_mapsett_k_hona(i) = hatch_cb.Checked
        unpack_mapsett_k_hname(i) = hname_cb.Text
        unpack_mapsett_k_hscalea(i) = hscale_tb.Text
        unpack_mapsett_k_hanglea(i) = hangle_tb.Text
        ' The hatch layer has three cases: uml_cb wins over Hulr_cb, and the typed layer is stored
        ' only when neither is ticked.
        unpack_mapsett_k_hlaya(i) = IIf(uml_cb.Checked, "usemainhlayer", IIf(Hulr_cb.Checked, "UsElAyErRuLe", hlaya_cb.Text))
        unpack_mapsett_k_Hlayrule(i) = Hlayer_rule_holdd
        unpack_mapsett_k_hcon(i) = overide_hcb.Checked
        unpack_mapsett_k_hcola(i) = IIf(Hudc_cb.Checked, "UsElAyErRuLe", hch_ovr_cb.Text)
        unpack_mapsett_k_Hcrule(i) = Hc_rule_hold
        unpack_mapsett_k_global_flagg(i) = False
        edit_functmode = False
        just_added = False

        ' With the layer rule in use, each layer the rule names is checked; otherwise only the
        ' single named layer is. The hatch layer is checked only when hatching is on and a real
        ' layer name is stored.
        If ulr_cb.Checked Then
            unpack_layer_rules(dlayer_rule_holddd)
            For r As Integer = 0 To rule_count - 1
                ask_add_layer(rule_layer(r), "layer_rne")
            Next
        Else
            ask_add_layer(unpack_mapsett_k_laya(i), "layer_ne")
        End If
        If hatch_cb.Checked And Not uml_cb.Checked And Not Hulr_cb.Checked Then ask_add_layer(unpack_mapsett_k_hlaya(i), "layer_hne")

        ' The list is redrawn and the group stored, then the selection is put back on slot i so
        ' the frame shows the stored values.
        dsp_functionlist()
        update_map_settz()
        update_menus()
        cf_sobj_lb.SelectedIndex = i
    End Sub

    ''' <summary>
    ''' Cancel clears both flags before calling the selection handler directly, since the handler
    ''' returns early while edit mode is on; the frame then reverts to the stored function.
    ''' </summary>
    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        edit_functmode = False
        just_added = False
        cf_sobj_lb_SelectedIndexChanged(cf_sobj_lb, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The copy is appended with every field taken from the source by copy_funct, including its on
    ''' flag, and is then selected.
    ''' </summary>
    Private Sub aja_copy_but_Click(sender As Object, e As EventArgs) Handles aja_copy_but.Click
        Dim i As Integer = cf_sobj_lb.SelectedIndex
        If i < 0 Then Exit Sub
        update_map_settz()
        chk_array("mapsett_komms", 10, 1, False)
        unpack_mapsett_k_count += 1
        copy_funct(i, unpack_mapsett_k_count - 1)
        dsp_functionlist()
        update_map_settz()
        cf_sobj_lb.SelectedIndex = unpack_mapsett_k_count - 1
    End Sub

    Private Sub aja_del_but_Click(sender As Object, e As EventArgs) Handles aja_del_but.Click
        Dim i As Integer = cf_sobj_lb.SelectedIndex
        If i < 0 Then Exit Sub
        If Not do_yesno_box("delete_one", "") Then Exit Sub
        update_map_settz()
        ' For example, with 4 functions, deleting function 1 copies 2 to 1 and 3 to 2, and the
        ' count becomes 3.
        For g As Integer = i To unpack_mapsett_k_count - 2
            copy_funct(g + 1, g)
        Next
        unpack_mapsett_k_count -= 1
        dsp_functionlist()
        update_map_settz()
        clear_funct_framee()
        update_menus()
    End Sub

    ''' <summary>
    ''' Functions draw in list order, so moving one changes what is drawn over what. The slot one
    ''' past the last serves for the swap.
    ''' </summary>
    Private Sub move_funct(ByVal stp As Integer)
        ' stp is -1 for up and 1 for down, and a move past either end does nothing. For example,
        ' with 3 functions, moving function 2 down gives 3, which is not below the count, so the
        ' method exits.
        Dim i As Integer = cf_sobj_lb.SelectedIndex
        If i < 0 Or i + stp < 0 Or i + stp >= unpack_mapsett_k_count Then Exit Sub
        update_map_settz()
        chk_array("mapsett_komms", 10, 1, False)
        ' For example, moving function 1 up with a count of 3 copies 1 to slot 3, then 0 to 1,
        ' then slot 3 to 0. The two functions change places and the count stays 3.
        copy_funct(i, unpack_mapsett_k_count)
        copy_funct(i + stp, i)
        copy_funct(unpack_mapsett_k_count, i + stp)
        dsp_functionlist()
        update_map_settz()
        cf_sobj_lb.SelectedIndex = i + stp
    End Sub

    Private Sub aja_up_but_Click(sender As Object, e As EventArgs) Handles aja_up_but.Click
        move_funct(-1)
    End Sub

    Private Sub aja_down_but_Click(sender As Object, e As EventArgs) Handles aja_down_but.Click
        move_funct(1)
    End Sub

#End Region

#Region "symbols"

    ''' <summary>
    ''' The frame is cleared first, so an empty selection leaves it blank; in edit mode nothing is
    ''' touched.
    ''' </summary>
    Private Sub sym_lb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles sym_lb.SelectedIndexChanged
        If sym_edit_functmode Then Exit Sub
        sym_name_tb.Text = "" : sym_desc_tb.Text = "" : sym_diam_cb.Text = "" : sym_rad_cb.Text = "" : sym_is_cb.Text = ""
        sym_os_cb.SelectedIndex = -1 : sym_osc_cb.SelectedIndex = -1 : sym_isc_cb.SelectedIndex = -1
        os_rule_cb.Checked = False : is_rule_cb.Checked = False : osc_rule_cb.Checked = False : isc_rule_cb.Checked = False
        os_rule_hold = "" : is_rule_hold = "" : osc_rule_hold = "" : isc_rule_hold = ""
        Dim i As Integer = sym_lb.SelectedIndex
        If i < 0 Then Exit Sub
        sym_name_tb.Text = unpack_symbol_k_name(i)
        sym_desc_tb.Text = unpack_symbol_k_descc(i)
        sym_diam_cb.Text = unpack_symbol_k_diama(0, i)
        sym_rad_cb.Text = unpack_symbol_k_diama(1, i)
        os_rule_cb.Checked = unpack_symbol_k_diama(2, i) = "UsElAyErRuLe"
        ' The outer symbol is matched against its list with FindStringExact, so a name not in that
        ' list leaves it unselected, while the inner symbol is written as plain text.
        sym_os_cb.SelectedIndex = sym_os_cb.FindStringExact(unpack_symbol_k_diama(2, i))
        is_rule_cb.Checked = unpack_symbol_k_diama(3, i) = "UsElAyErRuLe"
        If Not is_rule_cb.Checked Then sym_is_cb.Text = unpack_symbol_k_diama(3, i)
        osc_rule_cb.Checked = unpack_symbol_k_sym_os_col(i) = "UsElAyErRuLe"
        sym_osc_cb.SelectedIndex = sym_osc_cb.FindStringExact(unpack_symbol_k_sym_os_col(i))
        isc_rule_cb.Checked = unpack_symbol_k_sym_is_col(i) = "UsElAyErRuLe"
        sym_isc_cb.SelectedIndex = sym_isc_cb.FindStringExact(unpack_symbol_k_sym_is_col(i))
        os_rule_hold = unpack_symbol_k_osrule(i)
        is_rule_hold = unpack_symbol_k_isrule(i)
        osc_rule_hold = unpack_symbol_k_oscrule(i)
        isc_rule_hold = unpack_symbol_k_iscrule(i)
    End Sub

    Private Sub sym_osc_cb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles sym_osc_cb.SelectedIndexChanged
        show_colour_swatch(sym_osc_cb, sym_osc_lab)
    End Sub

    Private Sub sym_isc_cb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles sym_isc_cb.SelectedIndexChanged
        show_colour_swatch(sym_isc_cb, sym_isc_lab)
    End Sub

    ''' <summary>
    ''' The selection handler is called directly because setting SelectedIndex to -1 raises no event
    ''' when nothing was selected. It must run before sym_edit_functmode is set, or it would return
    ''' early. sym_edit_index -1 marks a new symbol.
    ''' </summary>
    Private Sub Button29_Click(sender As Object, e As EventArgs) Handles Button29.Click
        sym_lb.SelectedIndex = -1
        sym_lb_SelectedIndexChanged(sym_lb, EventArgs.Empty)
        sym_edit_index = -1
        sym_edit_functmode = True
        update_menus()
    End Sub

    Private Sub Button30_Click(sender As Object, e As EventArgs) Handles Button30.Click
        If sym_lb.SelectedIndex < 0 Then Exit Sub
        sym_edit_index = sym_lb.SelectedIndex
        sym_edit_functmode = True
        update_menus()
    End Sub

    ''' <summary>
    ''' get_sim_index returns the slot holding a name, and the edited symbol may keep its own name.
    ''' For a new symbol sym_edit_index is -1, so any match is refused.
    ''' </summary>
    Private Sub Button24_Click(sender As Object, e As EventArgs) Handles Button24.Click
        Dim nam As String = Trim(sym_name_tb.Text)
        Dim other As Integer = get_sim_index(nam)
        If nam = "" Or (other >= 0 And other <> sym_edit_index) Then
            MsgBox("Each symbol needs a name of its own.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        ' A new symbol gets empty type rules and empty values 4 to 6, which this frame never sets;
        ' an edited symbol keeps its own.
        If sym_edit_index < 0 Then
            chk_array("mapsett_skomms", 10, 1, False)
            unpack_symbol_k_count += 1
            sym_edit_index = unpack_symbol_k_count - 1
            unpack_symbol_k_sym_l_typ_rule(sym_edit_index) = "" : unpack_symbol_k_sym_s_typ_rule(sym_edit_index) = ""
            unpack_symbol_k_diama(4, sym_edit_index) = "" : unpack_symbol_k_diama(5, sym_edit_index) = "" : unpack_symbol_k_diama(6, sym_edit_index) = ""
        End If
        Dim i As Integer = sym_edit_index
        unpack_symbol_k_name(i) = nam
        unpack_symbol_k_descc(i) = sym_desc_tb.Text
        unpack_symbol_k_diama(0, i) = sym_diam_cb.Text
        unpack_symbol_k_diama(1, i) = sym_rad_cb.Text
        unpack_symbol_k_diama(2, i) = IIf(os_rule_cb.Checked, "UsElAyErRuLe", sym_os_cb.Text)
        unpack_symbol_k_diama(3, i) = IIf(is_rule_cb.Checked, "UsElAyErRuLe", sym_is_cb.Text)
        unpack_symbol_k_sym_os_col(i) = IIf(osc_rule_cb.Checked, "UsElAyErRuLe", sym_osc_cb.Text)
        unpack_symbol_k_sym_is_col(i) = IIf(isc_rule_cb.Checked, "UsElAyErRuLe", sym_isc_cb.Text)
        unpack_symbol_k_osrule(i) = os_rule_hold
        unpack_symbol_k_isrule(i) = is_rule_hold
        unpack_symbol_k_oscrule(i) = osc_rule_hold
        unpack_symbol_k_iscrule(i) = isc_rule_hold
        sym_edit_functmode = False
        dsp_symylistt()
        update_menus()
        sym_lb.SelectedIndex = i
    End Sub

    Private Sub Button23_Click(sender As Object, e As EventArgs) Handles Button23.Click
        sym_edit_functmode = False
        update_menus()
        sym_lb_SelectedIndexChanged(sym_lb, EventArgs.Empty)
    End Sub

    Private Sub Button25_Click(sender As Object, e As EventArgs) Handles Button25.Click
        Dim i As Integer = sym_lb.SelectedIndex
        If i < 0 Then Exit Sub
        chk_array("mapsett_skomms", 10, 1, False)
        unpack_symbol_k_count += 1
        copy_sym(i, unpack_symbol_k_count - 1)
        ' The copy is named as layer copies are, adding "_copy" until get_sim_index misses.
        Dim nam As String = unpack_symbol_k_name(i) & "_copy"
        Do While get_sim_index(nam) >= 0
            nam = nam & "_copy"
        Loop
        unpack_symbol_k_name(unpack_symbol_k_count - 1) = nam
        dsp_symylistt()
        sym_lb.SelectedIndex = unpack_symbol_k_count - 1
    End Sub

    Private Sub Button26_Click(sender As Object, e As EventArgs) Handles Button26.Click
        Dim i As Integer = sym_lb.SelectedIndex
        If i < 0 Then Exit Sub
        If Not do_yesno_box("delete_one", "") Then Exit Sub
        ' Later symbols move down one slot. The handler is then called directly so the frame
        ' matches whatever selection remains after the redraw.
        For g As Integer = i To unpack_symbol_k_count - 2
            copy_sym(g + 1, g)
        Next
        unpack_symbol_k_count -= 1
        dsp_symylistt()
        sym_lb_SelectedIndexChanged(sym_lb, EventArgs.Empty)
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        os_rule_hold = do_rule_edit(os_rule_hold, 3)
    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        osc_rule_hold = do_rule_edit(osc_rule_hold, 2)
    End Sub

    Private Sub Button15_Click(sender As Object, e As EventArgs) Handles Button15.Click
        is_rule_hold = do_rule_edit(is_rule_hold, 3)
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        isc_rule_hold = do_rule_edit(isc_rule_hold, 2)
    End Sub

#End Region

#Region "colours"

    ''' <summary>
    ''' The frame defaults to no name, a white sample and index "7". Val gives 0 for text that does
    ''' not start with a number, so CInt never sees non-numeric text.
    ''' </summary>
    Private Sub col_lb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles col_lb.SelectedIndexChanged
        If col_edit_functmode Then Exit Sub
        col_name_tb.Text = "" : col_desc_tb.Text = "" : sc_cci_lab.Text = "7"
        sc_col_lab.BackColor = Color.White
        Dim i As Integer = col_lb.SelectedIndex
        If i >= 0 Then
            col_name_tb.Text = unpack_colour_k_name(i)
            col_desc_tb.Text = unpack_colour_k_descc(i)
            sc_col_lab.BackColor = Color.FromArgb(CInt(Val(unpack_colour_k_col(i))))
            sc_cci_lab.Text = unpack_colour_k_coli(i)
        End If
        sc_col_lab = get_contrast_lab_colourr(sc_col_lab)
    End Sub

    ''' <summary>
    ''' Same steps as the new-symbol button: the frame is cleared before edit mode is set, and -1
    ''' marks a new colour.
    ''' </summary>
    Private Sub Button33_Click(sender As Object, e As EventArgs) Handles Button33.Click
        col_lb.SelectedIndex = -1
        col_lb_SelectedIndexChanged(col_lb, EventArgs.Empty)
        col_edit_index = -1
        col_edit_functmode = True
        update_menus()
    End Sub

    Private Sub Button34_Click(sender As Object, e As EventArgs) Handles Button34.Click
        If col_lb.SelectedIndex < 0 Then Exit Sub
        col_edit_index = col_lb.SelectedIndex
        col_edit_functmode = True
        update_menus()
    End Sub

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        Dim nam As String = Trim(col_name_tb.Text)
        Dim other As Integer = get_colour_indexx(nam)
        ' Names must be unique, but the edited colour may keep its own; for a new colour
        ' col_edit_index is -1, so any match is refused.
        If nam = "" Or (other >= 0 And other <> col_edit_index) Then
            MsgBox("Each colour needs a name of its own.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        If col_edit_index < 0 Then
            chk_array("mapsett_ckomms", 10, 1, False)
            unpack_colour_k_countt += 1
            col_edit_index = unpack_colour_k_countt - 1
        End If
        Dim i As Integer = col_edit_index
        unpack_colour_k_name(i) = nam
        unpack_colour_k_descc(i) = col_desc_tb.Text
        ' The sample label's background is the edited colour, stored as signed ARGB text; opaque
        ' white, for example, is stored as "-1".
        unpack_colour_k_col(i) = sc_col_lab.BackColor.ToArgb.ToString
        unpack_colour_k_coli(i) = sc_cci_lab.Text
        col_edit_functmode = False
        dsp_collist()
        update_menus()
        col_lb.SelectedIndex = i
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        col_edit_functmode = False
        update_menus()
        col_lb_SelectedIndexChanged(col_lb, EventArgs.Empty)
    End Sub

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click
        Dim i As Integer = col_lb.SelectedIndex
        ' Deleting is refused while a colour is being edited, so the slot being edited cannot
        ' shift under the frame.
        If i < 0 Or col_edit_functmode Then Exit Sub
        If Not do_yesno_box("delete_one", "") Then Exit Sub
        ' Later colours move down one slot; deleting the last colour runs no copies and only
        ' lowers the count.
        For g As Integer = i To unpack_colour_k_countt - 2
            copy_col(g + 1, g)
        Next
        unpack_colour_k_countt -= 1
        dsp_collist()
        col_lb_SelectedIndexChanged(col_lb, EventArgs.Empty)
    End Sub

#End Region

#Region "help"

    Private Sub Label3_Click(sender As Object, e As EventArgs) Handles Label3.Click
        helpme("mset_fun_funct")
    End Sub

    Private Sub Label20_Click(sender As Object, e As EventArgs) Handles Label20.Click
        helpme("mset_fun_targ")
    End Sub

    Private Sub Label41_Click(sender As Object, e As EventArgs) Handles Label41.Click
        helpme("mset_lay_name")
    End Sub

    Private Sub Label39_Click(sender As Object, e As EventArgs) Handles Label39.Click
        helpme("mset_lay_col")
    End Sub

    Private Sub Label38_Click(sender As Object, e As EventArgs) Handles Label38.Click
        helpme("mset_lay_lt")
    End Sub

    Private Sub Label42_Click(sender As Object, e As EventArgs) Handles Label42.Click
        helpme("mset_lay_ltscale")
    End Sub

    Private Sub Label51_Click(sender As Object, e As EventArgs) Handles Label51.Click
        helpme("mset_col_desc")
    End Sub

    Private Sub Label45_Click(sender As Object, e As EventArgs) Handles Label45.Click
        helpme("mset_col_name")
    End Sub

    Private Sub Label43_Click(sender As Object, e As EventArgs) Handles Label43.Click
        helpme("mset_col_col")
    End Sub

    Private Sub Label44_Click(sender As Object, e As EventArgs) Handles Label44.Click
        helpme("mset_col_aci")
    End Sub

    Private Sub Label53_Click(sender As Object, e As EventArgs) Handles Label53.Click
        helpme("mset_sym_desc")
    End Sub

    Private Sub Label55_Click(sender As Object, e As EventArgs) Handles Label55.Click
        helpme("mset_sym_name")
    End Sub

    Private Sub Label56_Click(sender As Object, e As EventArgs) Handles Label56.Click
        helpme("mset_sym_diam")
    End Sub

    Private Sub Label57_Click(sender As Object, e As EventArgs) Handles Label57.Click
        helpme("mset_sym_out")
    End Sub

    Private Sub Label58_Click(sender As Object, e As EventArgs) Handles Label58.Click
        helpme("mset_sym_out_col")
    End Sub

    Private Sub Label59_Click(sender As Object, e As EventArgs) Handles Label59.Click
        helpme("mset_sym_in")
    End Sub

#End Region

End Class
