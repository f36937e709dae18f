''' <summary>
''' Lets the user choose a target column: the caller sets list_sel_clm before showing the form and
''' reads target_field after it closes. On load, the form closes at once when fields_count is zero;
''' otherwise it lists each fields_namee entry for which screen_field returns True.
''' </summary>
Public Class copy_column
    Friend target_field As String = ""
    Friend list_sel_clm As String = ""
    Private Sub mod_clm_copy_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        desc_lab.Text = "The '" & list_sel_clm.ToUpper & "' column data will be copied to the selected column below."
        If fields_count = 0 Then
            me.close
            Exit Sub
        End If
        For a = 0 To fields_count - 1
            If screen_field(True, True, True, True, True, True, a) = True Then
                fc_cb.Items.Add(fields_namee(a))
            End If
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        ' An empty target_field tells the caller that the copy was cancelled.
        target_field = ""
        Me.Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        ' Keeps the form open until a column is chosen.
        If fc_cb.Text = "" Then
            MsgBox("Target field is not selected!", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        target_field = fc_cb.Text
        Close()
    End Sub
End Class
