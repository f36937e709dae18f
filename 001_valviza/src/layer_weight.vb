Class layer_weight
    ''' <summary>
    ''' Starts at -1, which matches none of the presets in Button3_Click, so that button leaves
    ''' every field unchanged until typ is set to 0, 1 or 2.
    ''' </summary>
    Friend typ As Int16 = -1
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If main_modw.chk_layer_text_legall(layer_name_tb.Text, "") = False Then Exit Sub
        ' The check ignores case, so "default" in any case skips validation, and an empty box is
        ' turned into "default" instead of being checked.
        If layer_lineweight_cb.Text.ToUpper <> "DEFAULT" Then
            If layer_lineweight_cb.Text = "" Then
                layer_lineweight_cb.Text = "default"
            Else
                If main_modw.text_chkKr(5, layer_lineweight_cb.Text, "Lineweight", False, True) = False Then Exit Sub
            End If
        End If
        ' Even with a valid name and lineweight, the dialog stays open until the ACI label holds
        ' some text.
        If lay_aci_lab.Text = "" Then
            MsgBox("Layer ACI colour not defined!", MsgBoxStyle.Critical)
        Else
            ' This is the only place edit_control_returnn becomes True; Load resets it to False,
            ' so Button2 or any other close reports no edit.
            edit_control_returnn = True
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Me.Close()
    End Sub

    Private Sub layer_weight_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        edit_control_returnn = False
    End Sub

    Private Sub lay_aci_lab_Click(sender As Object, e As EventArgs) Handles lay_aci_lab.Click
        ' Clicking the colour swatch or the ACI label makes the same call and passes both labels.
        sikkk(False, lay_col_lab, lay_aci_lab)
    End Sub

    Private Sub lay_col_lab_Click(sender As Object, e As EventArgs) Handles lay_col_lab.Click
        sikkk(False, lay_col_lab, lay_aci_lab)
    End Sub

    Private Sub Label41_Click(sender As Object, e As EventArgs) Handles Label41.Click
        ' Each help label passes its own key to helpme.
        helpme("mset_lay_namek")
    End Sub

    Private Sub Label39_Click(sender As Object, e As EventArgs) Handles Label39.Click
        helpme("laycol_sel")
    End Sub

    Private Sub Label71_Click(sender As Object, e As EventArgs) Handles Label71.Click
        helpme("mset_lay_lwt")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Each preset sets ACI 7 and the "default" lineweight; only the layer name and the swatch
        ' colour differ by typ.
        If typ = 1 Then 'annot
            layer_name_tb.Text = "Arb_Survey_Annotation"
            lay_col_lab.BackColor = Color.FromArgb(C_Annon_export_cad_colr)
            lay_aci_lab.Text = "7"
            layer_lineweight_cb.Text = "default"
        End If
        If typ = 0 Then 'pictures
            layer_name_tb.Text = "Arb_Photo_locations"
            lay_col_lab.BackColor = Color.FromArgb(C_photo_export_cad_colr)
            lay_aci_lab.Text = "7"
            layer_lineweight_cb.Text = "default"
        End If
        If typ = 2 Then 'sketch
            layer_name_tb.Text = "Axciscape_Sketch_lines"
            lay_col_lab.BackColor = Color.FromArgb(C_geometry_cad_colr)
            lay_aci_lab.Text = "7"
            layer_lineweight_cb.Text = "default"
        End If
    End Sub
End Class
