''' <summary>
''' Edits the settings of one field that has no list editor of its own; the caller fills the
''' controls and reads them back only when OK has set edit_control_returnn. cd_tb holds the
''' field's control data as text (formula, variable name, measure or date code, nested list).
''' </summary>
Friend Class edit_control_form

    Private Sub okbut_Click(sender As Object, e As EventArgs) Handles okbut.Click
        If Not chk_id_titz(id_tb.Text, tb_tb.Text, etb_tb.Text) Then Return
        Dim i As Integer = get_field_index_from_name(id_tb.Text)
        If i >= 0 And i <> modification_index Then MsgBox("Id Name already used.", MsgBoxStyle.Critical) : Return
        If Not text_chkKr(3, dpf_tb.Text, "Default Text", False, False) Then Return
        If Not text_chkKr(4, wid_tb.Text, "Grid Width", False, True) Then Return
        If min_tb.Text <> "" Then If Not text_chkKr(6, min_tb.Text, "Min", False, False) Then Return
        If max_tb.Text <> "" Then If Not text_chkKr(6, max_tb.Text, "Max", False, False) Then Return
        If ax1_tb.Text <> "" Then If Not text_chkKr(4, ax1_tb.Text, "Button 1", False, False) Then Return
        If ax2_tb.Text <> "" Then If Not text_chkKr(4, ax2_tb.Text, "Button 2", False, False) Then Return
        If Not text_chkKr(3, ax1d_tb.Text & ax2d_tb.Text & ax3d_tb.Text, "Aux Data", False, False) Then Return
        edit_control_returnn = True
        Me.Close()
    End Sub

    Private Sub canbut_Click(sender As Object, e As EventArgs) Handles canbut.Click
        Me.Close()
    End Sub
End Class
