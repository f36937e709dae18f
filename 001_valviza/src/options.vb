''' <summary>
''' A settings dialog that copies shared option variables into its checkboxes and radio buttons on
''' load, and writes them back when Button1 is clicked. Each radio group maps to a small code, and
''' the same mapping is used in both directions. Dock position and screen orientation are pushed to
''' Form1 only when the chosen value differs from the current one, so an unchanged setting triggers
''' no relayout. The form closes with gp_return set to 0 on accept paths and -1 on Button6, and the
''' other buttons open further dialogs, reset layout or stylus position, or show help topics.
''' </summary>
Class options

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        oky_but()
    End Sub
    ''' <summary>
    ''' Radio codes: edit field size small to extra large gives -1, 0, 1, 2, and list header factor
    ''' gives 1, 1.5, 2. If no button in a group is checked, the shared value keeps its old setting.
    ''' </summary>
    Private Sub oky_but()

        stylus_active = sty_cb.Checked

        If efs_small_rb.Checked Then edit_field_sizerr = -1
        If efs_med_rb.Checked Then edit_field_sizerr = 0
        If efs_large_rb.Checked Then edit_field_sizerr = 1
        If efs_xlarge_rb.Checked Then edit_field_sizerr = 2

        '..list header font factor
        If lh_small_rb.Checked Then list_header_factorr = 1
        If lh_med_rb.Checked Then list_header_factorr = 1.5
        If lh_large_rb.Checked Then list_header_factorr = 2

        If use_1st_2nd_rb.Checked Then
            list_screen_row_header = True
        Else
            list_screen_row_header = False
        End If

        If gfs_small_rb.Checked Then grid_size_large = False
        If gfs_large_rb.Checked Then grid_size_large = True
        If gts_small_rb.Checked Then grid_font_size_larger = False
        If gts_large_rb.Checked Then grid_font_size_larger = True

        hide_sbarzz = hide_sb_cb.Checked
        hide_listTBAR = hide_ltb_cb.Checked
        ignore_io_shortcut_menu = io_cb.Checked


        ' A Short starts at 0, so when none of the three buttons below is checked (top dock) the
        ' code stays 0, which matches header_stat 0 in options_load.
        Dim cbd_header_dock_ref As Short


        If cbd_left_rb.Checked Then cbd_header_dock_ref = 1
        If cbd_rght_rb.Checked Then cbd_header_dock_ref = 2
        If cbd_bot_rb.Checked Then cbd_header_dock_ref = 3

        ' For example, going from left (1) to bottom (3) stores 3 and recomputes the layout once,
        ' while reselecting left does nothing.
        If cbd_header_dock_ref <> header_stat Then
            header_stat = cbd_header_dock_ref
            Form1.adjust_resize_layout()
        End If

        ' The second argument is the new orientation, and the current three window states are
        ' passed back unchanged.
        If hoz_orien_rb.Checked Then
            If orient_hoz = False Then
                Form1.set_screen_layoutt(False, True, win_1_stat, _
                win_2_stat, win_3_stat)
            End If
        End If

        If hoz_orien_rb.Checked = False Then
            If orient_hoz = True Then
                Form1.set_screen_layoutt(False, False, win_1_stat, _
                win_2_stat, win_3_stat)
            End If
        End If

        ' Callers can read gp_return after the form closes, where 0 means accepted and Button6
        ' gives -1.
        gp_return = 0
        Me.Close()
    End Sub

    Private Sub options_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        sty_cb.Checked = stylus_active

        hide_ltb_cb.Checked = hide_listTBAR
        hide_sb_cb.Checked = hide_sbarzz

        io_cb.Checked = ignore_io_shortcut_menu


        ' This is the reverse of the oky_but mapping. A stored value outside the listed codes,
        ' such as an edit size of 3, leaves its group as the designer set it.
        If list_screen_row_header = True Then use_1st_2nd_rb.Checked = True Else use_1st_rb.Checked = True
        If edit_field_sizerr = -1 Then efs_small_rb.Checked = True


        If edit_field_sizerr = 0 Then efs_med_rb.Checked = True
        If edit_field_sizerr = 1 Then efs_large_rb.Checked = True
        If edit_field_sizerr = 2 Then efs_xlarge_rb.Checked = True

        If list_header_factorr = 1 Then lh_small_rb.Checked = True
        If list_header_factorr = 1.5 Then lh_med_rb.Checked = True
        If list_header_factorr = 2 Then lh_large_rb.Checked = True


        If grid_font_size_larger = False Then gts_small_rb.Checked = True
        If grid_font_size_larger = True Then gts_large_rb.Checked = True

        If grid_size_large = False Then gfs_small_rb.Checked = True
        If grid_size_large = True Then gfs_large_rb.Checked = True


        If orient_hoz = True Then hoz_orien_rb.Checked = True Else ver_orien_rb.Checked = True

        If header_stat = 0 Then cbd_top_rb.Checked = True
        If header_stat = 1 Then cbd_left_rb.Checked = True
        If header_stat = 2 Then cbd_rght_rb.Checked = True
        If header_stat = 3 Then cbd_bot_rb.Checked = True
    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        gp_return = -1
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim fm As New error_control
        fm.ShowDialog()
    End Sub
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click

        Dim fm As New dsp_order
        fm.ShowDialog()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' The form closes as accepted without calling oky_but, so control edits made on this form
        ' are not saved.
        mod_ifyy()
        gp_return = 0
        Me.Close()
    End Sub
    ''' <summary>
    ''' The follow-up steps run after mod_form's modal dialog returns, whatever way it was closed,
    ''' so the display is reloaded and the list variables are reset every time.
    ''' </summary>
    Private Sub mod_ifyy()
        juga = New mod_form
        juga.ShowDialog()
        set_to_reload_drawstak_display()
        Form1.reset_list_vars()
        changez_template = True

    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' The orientation windows are reset before the layout is applied again, with True as the
        ' first argument and the current orientation kept.
        Form1.reset_scrn_orientation_windows()
        Form1.set_screen_layoutt(True, orient_hoz, _
            win_1_stat, win_2_stat, win_3_stat)

    End Sub

    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        helpme("opt_dock")
    End Sub

    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' This resets the stylus position to 50,30. When the zoom window is on, x moves past it
        ' instead, so a zoom rectangle 200 wide gives x = 246.
        stylus_x = 50
        stylus_yy = 30
        If zoom_windoww = True Then
            stylus_x = Form1.zoom_targ_rectt.Width + 46
        End If

    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label10.Click
        helpme("stylus")
    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click

        ' Like Button2, this closes as accepted after the varz dialog without running oky_but.
        Dim vb As New varz
        vb.ShowDialog()
        gp_return = 0
        Me.Close()

    End Sub

    Private Sub io_cb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles io_cb.CheckedChanged

    End Sub

    Private Sub Label12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label12.Click
        helpme("row_header")
    End Sub

    Private Sub maxf_cb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles maxf_cb.CheckedChanged

    End Sub

    Private Sub Label17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label17.Click
        helpme("clm_hdr_size")
    End Sub

    Private Sub Label16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label16.Click
        helpme("row_size")
    End Sub
End Class
