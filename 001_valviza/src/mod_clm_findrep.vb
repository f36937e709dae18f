''' <summary>
''' Find / replace in one column of every row (modify_data_file 5 replaces inside the text, or
''' fills empty fields when Find is empty; 6 replaces the entire text; 4 marks the rows whose text
''' holds Find). The caller refreshes after it closes.
''' </summary>
Friend Class mod_clm_findrep
    Friend tab_fr_cb_name As String = ""

    Private Sub mod_clm_findrep_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        For a = 0 To fields_count - 1
            If screen_field(True, True, True, True, True, True, a) = True Then
                fc_cb.Items.Add(fields_namee(a))
            End If
        Next
        fc_cb.Text = tab_fr_cb_name
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If fc_cb.Text = "" Then
            MsgBox("Field name not found or not defined!")
            Exit Sub
        End If
        If ent_cb.Checked Then
            modify_data_file(6, 0, fc_cb.Text, "", rep_tb.Text, False)
        Else
            modify_data_file(5, 0, fc_cb.Text, find_tb.Text, rep_tb.Text, False)
        End If
        Close()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If fc_cb.Text = "" Or find_tb.Text = "" Then Exit Sub
        modify_data_file(4, 0, fc_cb.Text, find_tb.Text, "", False)
        Close()
    End Sub
End Class
