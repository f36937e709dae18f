''' <summary>
''' Closes the form with a numeric code for the caller in gp_return. An action button sets the code
''' from its Tag through CInt, and a click on a log history entry sets 44 with that entry's text in
''' gp_return_text. Both paths store the selected tab in hold_io_tab first. On load,
''' process_file_history_loigg is called with an empty string and 1, and then the logii entries are
''' listed.
''' </summary>
Class io_form

    ' Each action button holds its process_io_screen code in Tag. Close leaves gp_return at -1.
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click, Button5.Click, Button6.Click, Button7.Click, Button8.Click, Button9.Click, Button10.Click, Button11.Click, Button12.Click, Button13.Click, Button14.Click, Button15.Click, Button16.Click, Button17.Click, Button18.Click, Button19.Click, Button20.Click, Button21.Click, Button22.Click, Button23.Click, Button24.Click, Button25.Click, Button26.Click, Button27.Click, Button28.Click, Button29.Click, Button30.Click, Button31.Click
        gp_return = CInt(sender.Tag)
        hold_io_tab = io_tab.SelectedIndex
        Me.Close()
    End Sub

    Private Sub io_form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Form1.process_file_history_loigg("", 1)
        ' Newest first, as in the start window's Log menu.
        For i As Integer = logi_count - 1 To 0 Step -1
            hist_lb.Items.Add(logii(i))
        Next
    End Sub

    Private Sub hist_lb_Click(ByVal sender As Object, ByVal e As EventArgs) Handles hist_lb.Click
        If hist_lb.SelectedIndex < 0 Then Exit Sub
        gp_return = 44
        gp_return_text = hist_lb.SelectedItem
        hold_io_tab = io_tab.SelectedIndex
        Me.Close()
    End Sub
End Class
