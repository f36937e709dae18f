''' <summary>
''' A dialog that edits map display options kept in shared variables. On load it copies those
''' variables into its controls, and on closing it writes the control states back. Stored map
''' settings strings are listed in a combo. Selecting one unpacks it into the unpack_mapsett_*
''' variables, whose function entries appear as checkable items in utfa, and their check states are
''' repacked into the selected string. The iga flag is true while Load fills the controls, so the
''' rotation handler ignores those changes. The buttons that open other dialogs then call Me.Close,
''' so the closing save always runs.
''' </summary>
Friend Class user_mapsett
    ''' <summary>
    ''' Set true once the DXF dialog opened by Button2 has been shown; nothing here resets it.
    ''' </summary>
    Friend visited_dxf_form As Boolean = False
    Private iga As Boolean = True
    ''' <summary>
    ''' The leading blank item lets the user pick no field for a label line.
    ''' </summary>
    Private Sub load_textline_map_field_combo()
        l2_com.Items.Clear()
        l1_com.Items.Clear()
        l1_com.Items.Add("")
        l2_com.Items.Add("")
        Dim i As Integer
        For i = 0 To fields_count - 1
            ' Both combos get the same fields, those passing the same screen_field test for index
            ' i.
            If screen_field(False, False, True, False, True, False, i) Then l1_com.Items.Add(fields_namee(i))
            If screen_field(False, False, True, False, True, False, i) Then l2_com.Items.Add(fields_namee(i))
        Next
        ' Runs after the items are added, so the saved field names can be set as the combo text.
        update_utfa()
    End Sub
    Private Sub loadup_mapfactor_uservb()
        If draw_map_first = True Then disp_order_before_rb.Checked = True
        If draw_map_first = False Then disp_order_after_rb.Checked = True


        ' A factor of 1000 selects millimetres and 1 selects metres; any other value leaves both
        ' radio buttons as they were.
        If map_units_factor = 1000 Then
            mu1mm_rb.Checked = True
        End If
        If map_units_factor = 1 Then
            mu1m_rb.Checked = True
        End If
    End Sub
    Private Sub loadup_mapsett_user_vb()
        mapsett_combo.Items.Clear()
        ' With no stored settings the combo stays empty and the index is -1.
        If mapsett_count = 0 Then
            mapsett_current = -1
            klr_mapsett()
            Exit Sub
        End If
        Dim i As Integer
        For i = 0 To mapsett_count - 1
            ' Each entry is unpacked only to read its name, which overwrites the unpack variables.
            ' Setting SelectedIndex afterwards raises SelectedIndexChanged when the index differs,
            ' and that handler unpacks the current entry.
            unpack_mapset(mapsett(i))
            mapsett_combo.Items.Add(unpack_mapsett_name)
        Next
        klr_mapsett()
        mapsett_combo.SelectedIndex = mapsett_current
    End Sub
    Private Sub update_utfa()
        l1_com.Text = mapsett_user_temp_lab_1_fieldname
        l1_cb.Checked = mapsett_user_temp_lab_1
        l2_com.Text = mapsett_user_temp_lab_22_fieldname
        l2_cb.Checked = mapsett_user_temp_lab_22
        utfa.Items.Clear()
        If unpack_mapsett_k_count = 0 Then
            Exit Sub
        End If
        Dim i As Integer
        Dim ritz As String, tq As Integer
        For i = 0 To unpack_mapsett_k_count - 1

            ' An entry for function "line" with description "Road Edge" shows as "LINE :  road
            ' edge". An unknown function still adds one unchecked item, so item i always matches
            ' entry i.
            tq = get_functn_index(unpack_mapsett_k_functt(i))
            If tq >= 0 Then
                ritz = func_stak(tq).ToUpper + " :  " + unpack_mapsett_k_descr(i).ToLower
                utfa.Items.Add(ritz, unpack_mapsett_k_on(i))
            Else
                utfa.Items.Add("[unknown]", False)
            End If
        Next
    End Sub
    Private Sub return_function_check_settingz()
        If utfa.Items.Count = 0 Then Exit Sub
        Dim i As Integer
        ' Copies by position, relying on update_utfa having added exactly one item per entry.
        For i = 0 To utfa.Items.Count - 1
            unpack_mapsett_k_on(i) = utfa.GetItemChecked(i)
        Next
    End Sub
    Private Sub update_poss_acad_varz()
        map_units_factor = 1
        If mu1mm_rb.Checked = True Then
            map_units_factor = 1000
        End If
        mapsett_rot_flagg = rota_cb.Checked
        ' Val reads a leading number with a period as the decimal point: "45.5" gives 45.5 and
        ' "abc" gives 0. An angle of 0 clears the flag even when the box is checked.
        mapsett_rot_angla = Val(rota_lab.Text)
        If mapsett_rot_angla = 0 Then
            mapsett_rot_flagg = False
        End If
    End Sub
    Private Sub mapsett_combo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles mapsett_combo.SelectedIndexChanged
        ' When the index is -1, nothing is unpacked and update_utfa shows whatever klr_mapsett
        ' left.
        klr_mapsett()
        mapsett_current = mapsett_combo.SelectedIndex
        If mapsett_current >= 0 Then unpack_mapset(mapsett(mapsett_current))
        update_utfa()
    End Sub

    Private Sub user_mapsett_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Check states must be copied into the unpack variables before repacking, or edits in utfa
        ' are lost.
        If mapsett_current >= 0 Then
            return_function_check_settingz()
            mapsett(mapsett_current) = repack_mapsett()
        End If

        hide_dxf_hatch = dxf_hatch_cb.Checked
        use_black_bggg = black_bg_cb.Checked
        use_map_colourr = dxf_usmc_cb.Checked
        use_map_slinetype = dxf_uslt_cb.Checked
        ' Stored as the decimal ARGB integer: opaque red becomes "-65536".
        map_colourr = mcol_lab.BackColor.ToArgb.ToString
        dxf_line_width = 1
        If dxf_bold_cb.Checked = True Then dxf_line_width = 2

        update_poss_acad_varz()

        mapsett_user_temp_lab_1_fieldname = l1_com.Text
        mapsett_user_temp_lab_22_fieldname = l2_com.Text
        mapsett_user_temp_lab_1 = l1_cb.Checked
        mapsett_user_temp_lab_22 = l2_cb.Checked

        ' The selected entry is packed again, after all other shared values have been updated.
        If mapsett_count = 0 Then mapsett_current = -1
        If mapsett_current < 0 Then Exit Sub
        Dim TENPP As String = repack_mapsett()
        mapsett(mapsett_current) = TENPP
    End Sub

    Private Sub user_mapsett_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        iga = True

        ' CInt expects the decimal ARGB string written on closing.
        mcol_lab.BackColor = Color.FromArgb(CInt(map_colourr))
        dxf_usmc_cb.Checked = use_map_colourr
        black_bg_cb.Checked = use_black_bggg
        dxf_uslt_cb.Checked = use_map_slinetype

        dxf_hatch_cb.Checked = hide_dxf_hatch

        ' Any width other than 1 shows as bold.
        If dxf_line_width = 1 Then
            dxf_bold_cb.Checked = False
        Else
            dxf_bold_cb.Checked = True
        End If

        ' The settings list is loaded before the field combos, because update_utfa lists functions
        ' from the unpack variables set by the selection.
        loadup_mapfactor_uservb()
        loadup_mapsett_user_vb()
        load_textline_map_field_combo()

        ' This only ever checks the box; a false flag leaves the designer state. iga stops the
        ' handler from firing here.
        If mapsett_rot_flagg = True Then rota_cb.Checked = True
        ' Written in invariant form so Val in update_poss_acad_varz reads it back correctly.
        rota_lab.Text = mapsett_rot_angla.ToString(System.Globalization.CultureInfo.InvariantCulture)


        iga = False
    End Sub

    Private Sub rota_cb_CheckedChanged(sender As Object, e As EventArgs) Handles rota_cb.CheckedChanged
        If iga = True Then Exit Sub
        update_poss_acad_varz()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' The current entry is saved before map_settings opens; afterwards the list is reloaded
        ' and the entry unpacked again.
        If mapsett_current >= 0 Then
            return_function_check_settingz()
            mapsett(mapsett_current) = repack_mapsett()
        End If

        Dim dfr As New map_settings
        dfr.ShowDialog()
        changez_template = True
        loadup_mapsett_user_vb()
        klr_mapsett()

        If mapsett_current >= 0 Then unpack_mapset(mapsett(mapsett_current))
        update_utfa()
        Me.Close()
    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        helpme("di_rotate")
    End Sub

    Private Sub Label9_Click(sender As Object, e As EventArgs) Handles Label9.Click
        helpme("di_lab")
    End Sub

    Private Sub Label16_Click(sender As Object, e As EventArgs) Handles Label16.Click
        helpme("di_main")
    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles Label6.Click
        helpme("di_order")
    End Sub

    ''' <summary>
    ''' Wired only to the "before" button. Toggling either button of the pair changes its Checked
    ''' state, so reading the "after" button covers both cases.
    ''' </summary>
    Private Sub RadioButton2_CheckedChanged(sender As Object, e As EventArgs) Handles disp_order_before_rb.CheckedChanged
        draw_map_first = True
        If disp_order_after_rb.Checked = True Then
            draw_map_first = False
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim dzf As New dxf_form
        dzf.ShowDialog()
        dzf = Nothing
        visited_dxf_form = True
        ' Refreshes the unit and draw order buttons from the shared values once the DXF dialog
        ' returns.
        loadup_mapfactor_uservb()


        Me.Close()
    End Sub

    Private Sub mcol_lab_Click(sender As Object, e As EventArgs) Handles mcol_lab.Click
        ' If sikkk returns False, the colour is left unchanged.
        If sikkk(True, mcol_lab, mcol_lab) = False Then Exit Sub
        map_colourr = mcol_lab.BackColor.ToArgb.ToString

    End Sub

    Private Sub Label13_Click_1(sender As Object, e As EventArgs) Handles Label13.Click
        helpme("di_mapunits")
    End Sub

    Private Sub Label10_Click(sender As Object, e As EventArgs) Handles Label10.Click
        helpme("di_diz2")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        Dim qw As New adv_mapsett
        qw.ShowDialog()

        Me.Close()
    End Sub

    Private Sub Label1_Click_1(sender As Object, e As EventArgs) Handles Label1.Click
        helpme("di_rotate")
    End Sub

    Private Sub rota_lab_Click(sender As Object, e As EventArgs) Handles rota_lab.Click
        tp = do_remote_valar("Select Value for Rotate", 0, 10, rota_lab.Text, 2)
        If tp = "" Then Exit Sub
        ' An empty reply cancels; any other reply is a number written in the current culture.
        Dim ang As Double = CDbl(tp)
        ' A value such as 400 is rejected and the label keeps its old text.
        If ang < -359 Or ang > 359 Then
            MsgBox("Value must be between -359 and 359.", MsgBoxStyle.Critical, "Error")
            Exit Sub
        Else
            rota_lab.Text = ang.ToString(System.Globalization.CultureInfo.InvariantCulture)
        End If
    End Sub
End Class
