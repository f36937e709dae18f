''' <summary>
''' Works on two columns of every row: cont 0 exchanges their data, 1 adds colm1's data to the end
''' of the chosen column's data, 2 copies colm1's data over the chosen column. The caller sets the
''' change flags and refreshes after it closes.
''' </summary>
Friend Class mod_swop
    Friend cont As Integer
    Friend colm1 As String = ""

    Private Sub mod_swop_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If cont = 0 Then
            Me.Text = "Exchange Column Data"
            Button1.Text = "EXCHANGE"
            desc_lab.Text = "The '" & colm1.ToUpper & "' column data will be exchanged with the selected column below."
        End If
        If cont = 1 Then
            Me.Text = "Merge Data from 2 Columns"
            Button1.Text = "MERGE"
            desc_lab.Text = "The '" & colm1.ToUpper & "' column data will be added to the end of the selected column below."
        End If
        If cont = 2 Then
            Me.Text = "Copy Column to Column"
            Button1.Text = "COPY"
            desc_lab.Text = "The '" & colm1.ToUpper & "' column data will be copied to the selected column below."
        End If
        For a = 0 To fields_count - 1
            If fields_namee(a) <> colm1 Then
                If screen_field(True, True, True, True, True, True, a) = True Then
                    fc_cb.Items.Add(fields_namee(a))
                End If
            End If
        Next
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Close()
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If fc_cb.Text = "" Then
            MsgBox("Target field is not selected!", MsgBoxStyle.Critical, "Error")
            Exit Sub
        End If
        If cont = 0 Then modify_data_file(80, 0, "", colm1, fc_cb.Text, False)
        If cont = 1 Then modify_data_file(81, 0, "", fc_cb.Text, colm1, False)
        If cont = 2 Then modify_data_file(99, 0, colm1, fc_cb.Text, "", False)
        Close()
    End Sub
End Class
