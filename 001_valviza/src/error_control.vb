''' <summary>
''' Sets which fields of the database must hold data: row 1 of fields_mandatoryy, the flag the
''' record check reads and the database saves. A tick applies at once. Formula fields are left
''' out because the check clears their flags.
''' </summary>
Friend Class error_control
    Dim ec_idx As New List(Of Integer)
    Dim ec_loading As Boolean = False

    Private Sub load_ec_list()
        ec_loading = True
        ec_clb.Items.Clear()
        ec_idx.Clear()
        For i As Integer = 0 To fields_count - 1
            If fields_typk(i) = 200 Or fields_typk(i) = 202 Then Continue For
            ec_clb.Items.Add(fields_gridtitle(i), fields_mandatoryy(1, i))
            ec_idx.Add(i)
        Next
        ec_loading = False
    End Sub

    Private Sub error_control_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        load_ec_list()
    End Sub

    Private Sub ec_clb_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles ec_clb.ItemCheck
        If ec_loading Then Return
        fields_mandatoryy(1, ec_idx(e.Index)) = (e.NewValue = CheckState.Checked)
        changez_database = True
    End Sub

    Private Sub res_but_Click(sender As Object, e As EventArgs) Handles res_but.Click
        reset_local_mandatory()
        changez_database = True
        load_ec_list()
    End Sub

    Private Sub clr_but_Click(sender As Object, e As EventArgs) Handles clr_but.Click
        clear_local_mandatory()
        changez_database = True
        load_ec_list()
    End Sub

    Private Sub okbut_Click(sender As Object, e As EventArgs) Handles okbut.Click
        disp_screens(True, True, False)
        Me.Close()
    End Sub
End Class
