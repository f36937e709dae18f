''' <summary>
''' A dialog with a checked list box whose buttons check or uncheck every item in dsp_cb. It reports
''' only how it was closed: a_mode_returnn is 1 after Button1 and -1 after Button2.
''' </summary>
Public Class dsp_order_checked
    ''' <summary>
    ''' Stays -1 unless Button1 closes the form.
    ''' </summary>
    Friend a_mode_returnn As Short = -1

    Private Sub sdo_lb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
    Private Sub Panel1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Panel1.Paint

    End Sub

    Private Sub mdn_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub sall_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles sall_but.Click
        Dim x As Integer
        ' Checks each item in turn; Button3 below uses False to clear every item.
        For x = 0 To dsp_cb.Items.Count - 1
            Call dsp_cb.SetItemChecked(x, True)
        Next

    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim x As Integer
        For x = 0 To dsp_cb.Items.Count - 1
            Call dsp_cb.SetItemChecked(x, False)
        Next

    End Sub

    Private Sub dsp_order_checked_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        a_mode_returnn = 1
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        a_mode_returnn = -1
        Me.Close()

    End Sub
End Class
