''' <summary>
''' Dialog that collects X, Y and optionally Z values; the shared flag edit_control_returnn is
''' cleared on load and set only when OK passes every field check, so callers read it after the form
''' closes.
''' </summary>
Friend Class add_xyz

    ''' <summary>
    ''' Set before showing; True hides Z and skips its check.
    ''' </summary>
    Friend xyz_NO_z As Boolean = False

    Private Sub canbut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles canbut.Click
        Me.Close()
    End Sub


    Private Sub okbut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles okbut.Click

        ' A failed check returns early, keeping the form open.
        If Not text_chkKr(6, x_tb.Text, "X Value", False, True) Then Return
        If Not text_chkKr(6, y_tb.Text, "Y Value", False, True) Then Return
        If xyz_NO_z = False Then
            If Not text_chkKr(6, z_tb.Text, "Z Value", False, True) Then Return
        End If

        edit_control_returnn = True
        Me.Close()

    End Sub

    Private Sub add_xyz_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If xyz_NO_z Then
            z_tb.Visible = False
            z_lab.Visible = False
        End If
        ' Cancel or closing the window leaves this False.
        edit_control_returnn = False
    End Sub
End Class
