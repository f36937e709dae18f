''' <summary>
''' Dialog that collects a target field, a start value and an optional second field, then hands them
''' to modify_data_file and closes. On load, the first list gets fields passing screen_field, and
''' the second gets a blank entry plus fields whose fields_typk is 130. The first list starts on
''' tab_fr_cb_name.
''' </summary>
Friend Class mod_clm_renumber
    Friend tab_fr_cb_name As String = ""

    Private Sub mod_clm_renumber_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' With no fields there is nothing to choose, so the dialog closes immediately.
        If fields_count = 0 Then
            Close()
            Exit Sub
        End If

        Dim i As Integer

        For i = 0 To fields_count - 1
            If screen_field(False, True, True, True, True, True, i) = True Then
                fc_cb.Items.Add(fields_namee(i))
            End If
        Next

        ' The blank entry lets the second field be left unset.
        ofc_cb.Items.Add("")

        For i = 0 To fields_count - 1
            If fields_typk(i) = 130 Then
                ofc_cb.Items.Add(fields_namee(i))
            End If
        Next

        fc_cb.Text = tab_fr_cb_name
        ofc_cb.Text = ""
    End Sub

    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        Dim vari As Integer
        Dim vari2 As Integer

        vari = get_field_index_from_name(fc_cb.Text)

        If vari < 0 Then
            MsgBox("Field name not found or not defined!")
            Exit Sub
        End If

        If text_chkKr(4, st_val_tb.Text, "Start Value", False, False) = False Then
            Exit Sub
        End If

        vari2 = get_field_index_from_name(ofc_cb.Text)

        ' An unresolved second field name, including the blank entry, gives a negative index and
        ' selects call 100 with index 0. Otherwise call 101 gets the field's index.
        If vari2 < 0 Then
            modify_data_file(100, 0, fc_cb.Text, st_val_tb.Text, "", False)
        Else
            modify_data_file(101, vari2, fc_cb.Text, st_val_tb.Text, "", False)
        End If

        Close()
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Close()
    End Sub

End Class
