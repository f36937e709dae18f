Partial Class map_settings
    Inherits System.Windows.Forms.Form

#Region "rules"

#End Region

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

    Private Sub Button5_Click_1(sender As System.Object, e As System.EventArgs) Handles L_imp_but.Click
        Dim clip_data As IDataObject = Clipboard.GetDataObject()
        ' Without text on the clipboard the import stops before any prompt.
        If Not (clip_data.GetDataPresent(DataFormats.Text)) Then
            do_a_message(4, 1, "", True)
            Exit Sub
        End If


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
        dsp_llist()
        load_selected_layer()

    End Sub

    Private Sub Button6_Click_1(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        If Not do_yesno_box("overwrite", "") Then Exit Sub
        tp = Form1.import_from_template_database(0)
        ' An empty result skips unpacking and the confirmation, but the colour list is still
        ' redrawn and the symbol selection cleared.
        If tp <> "" Then
            unpack_colour_packk(False, tp)
            MsgBox("Colours Imported", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "Alert")
        End If
        dsp_collist()
        sym_lb.SelectedIndex = -1

    End Sub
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
    Private Sub col_cb_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles col_cb.SelectedIndexChanged
        ' "X" on a plain background stays shown when the typed name matches no colour (index below
        ' zero).
        or_col_lab.BackColor = Color.AntiqueWhite
        or_col_lab.Text = "X"
        Dim pp As Integer = get_colour_indexx(col_cb.Text)
        If pp >= 0 Then
            or_col_lab.Text = ""
            or_col_lab.BackColor = Color.FromArgb(CInt(unpack_colour_k_col(pp)))
        End If
    End Sub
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
        Dim appp As String = do_edit_string(unpack_mapsett_name, "Enter New Name", 1)
        ' An empty entry leaves the name unchanged.
        If appp = "" Then Exit Sub
        unpack_mapsett_name = appp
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

        Dim layer_rule_formm As layer_rule_form = New layer_rule_form()
        layer_rule_formm.tran_rule_string = Hlayer_rule_holdd
        layer_rule_formm.rule_edit_type = 0
        layer_rule_formm.ShowDialog()

        ' The hold string is replaced by the editor's text however the dialog was closed.
        Hlayer_rule_holdd = layer_rule_formm.tran_rule_string

    End Sub

    Private Sub Button7_Click_1(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        Dim layer_rule_formm As layer_rule_form = New layer_rule_form()
        layer_rule_formm.tran_rule_string = Hc_rule_hold
        layer_rule_formm.rule_edit_type = 2
        layer_rule_formm.ShowDialog()

        ' The hold string is replaced by the editor's text however the dialog was closed.
        Hc_rule_hold = layer_rule_formm.tran_rule_string

    End Sub

    Private Sub Label75_Click(sender As Object, e As System.EventArgs) Handles Label75.Click
        helpme("mset_lay_trans")
    End Sub

    Private Sub d1_cb_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles d1_cb.SelectedIndexChanged

    End Sub
End Class
