''' <summary>
''' Lets the user set how diameters are read, from which listed field, with what factor and whether
''' in millimetres, plus a clone flag, all kept in shared globals. Load shows the current global
''' values, and the OK handler validates them and writes them back. vert_ret stays -1 unless OK
''' succeeds, so the caller can tell a confirmed close from a cancel.
''' </summary>
Public Class mult_pick_mod
    Friend vert_ret As Short = -1
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub mult_pick_mod_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' With no fields or no data the form closes at once and vert_ret stays -1.
        If fields_count = 0 Or data_count = 0 Then Me.Close() : Exit Sub
        Dim pind As Integer
        For pind = 0 To fields_count - 1
            If screen_field(False, True, True, True, True, True, pind) = True Then
                Me.read_field_combo.Items.Add(fields_namee(pind))
            End If
        Next
        read_mod_lab.Text = MOD_PLOT_DIA_FACTOR
        read_mm_cb.Checked = MOD_PLOT_DIA_MM
        read_dia_cb.Checked = Force_read_DIAM_mode
        read_field_combo.Text = MOD_PLOT_DIA_field
        clone_cb.Checked = CLONE_modar
    End Sub

    Private Sub read_mod_lab_Click(sender As Object, e As EventArgs) Handles read_mod_lab.Click
        Dim stk As String = edit_a_stringy(False, -1, read_mod_lab.Text, "Enter Modification Factor", 5, False, False)
        ' This marker string from edit_a_stringy means the edit was cancelled, so the old factor
        ' is kept.
        If stk <> "<#<cancel>#>" Then read_mod_lab.Text = stk
    End Sub

    Private Sub pro_but_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If read_dia_cb.Checked = True Then
            If read_field_combo.SelectedIndex < 0 Then Exit Sub
            ' Val gives 0 for text like "abc" or "0", so the click does nothing and the form stays
            ' open.
            If Val(read_mod_lab.Text) = 0 Then Exit Sub
            Force_read_DIAM_mode = read_dia_cb.Checked
            MOD_PLOT_DIA_field = read_field_combo.Text
            MOD_PLOT_DIA_FACTOR = Val(read_mod_lab.Text)
            MOD_PLOT_DIA_MM = read_mm_cb.Checked
        Else
            ' Only the mode is switched off, and the stored field, factor and millimetre setting
            ' keep their earlier values.
            Force_read_DIAM_mode = False
        End If
        CLONE_modar = clone_cb.Checked
        vert_ret = 1
        Me.Close()

    End Sub
End Class
