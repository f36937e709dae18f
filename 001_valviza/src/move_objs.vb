Friend Class move_objs

    Private Sub move_objs_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Cancel leaves the shared flag False, so the caller enters no pick mode.
        edit_control_returnn = False
        ' Only groups that hold something can be ticked; the last choice is offered again.
        ob_cb.Enabled = fields_count > 0 And data_count > 0
        sk_cb.Enabled = geometry_countt > 0
        im_cb.Enabled = map_bitmapp_total > 0
        an_cb.Enabled = annotation_countt > 0
        ph_cb.Enabled = photoHOLDER_count > 0
        dx_cb.Enabled = map_dxf_statass
        ob_cb.Checked = repoz_ob_flagg And ob_cb.Enabled
        sk_cb.Checked = repoz_sk_flag And sk_cb.Enabled
        im_cb.Checked = repoz_im_flag And im_cb.Enabled
        an_cb.Checked = repoz_an_flag And an_cb.Enabled
        ph_cb.Checked = repoz_ph_flag And ph_cb.Enabled
        dx_cb.Checked = repoz_dx_flag And dx_cb.Enabled
    End Sub

    Private Sub canbut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles canbut.Click
        Me.Close()
    End Sub

    Private Sub okbut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles okbut.Click
        If Not (ob_cb.Checked Or sk_cb.Checked Or im_cb.Checked Or an_cb.Checked Or ph_cb.Checked Or dx_cb.Checked) Then
            do_msgboz("Select at least one item to move.", "", 1, "")
            Return
        End If
        ' Moving the plotted objects or the system map is asked again before the picks.
        If ob_cb.Checked And dx_cb.Checked Then
            If do_yesno_box("repoz_mapobj") = False Then Return
        ElseIf dx_cb.Checked Then
            If do_yesno_box("repoz_map") = False Then Return
        ElseIf ob_cb.Checked Then
            If do_yesno_box("repoz_all") = False Then Return
        End If
        repoz_ob_flagg = ob_cb.Checked
        repoz_sk_flag = sk_cb.Checked
        repoz_im_flag = im_cb.Checked
        repoz_an_flag = an_cb.Checked
        repoz_ph_flag = ph_cb.Checked
        repoz_dx_flag = dx_cb.Checked
        edit_control_returnn = True
        Me.Close()
    End Sub
End Class
