''' <summary>
''' Edits one rule string (tran_rule_string, in and out) of the form repack_layer_rule writes.
''' Each rule gives its result when its test on a field holds; the last rule that holds wins.
''' rule_edit_type picks the results offered: 0 layers, 1 draw ("DO NOT DRAW"), 2 colours,
''' 3 symbol shapes. Cancel leaves the string as it came.
''' </summary>
Friend Class layer_rule_form
    Friend tran_rule_string As String = ""
    Friend rule_edit_type As Integer

    ' Command letters in the order of cmd_cb (see process_sym_rulee).
    Private Const rule_letterz As String = "nadfgceb"

    Private Sub layer_rule_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        cmd_cb.Items.AddRange(New Object() {"Always", "Field = Value (number)", "Field <> Value (number)", "Field < Value", "Field > Value", "Field = Value (text)", "Field <> Value (text)", "Field starts with Value"})
        load_a_cb(1, fld_cb, False, 0, False, False, -1)
        If rule_edit_type = 0 Then load_a_cb(2, res_cb, False, 0, False, False, -1) : res_lab.Text = "Layer:"
        If rule_edit_type = 1 Then res_cb.Items.Add("DO NOT DRAW") : res_lab.Text = "Draw:"
        If rule_edit_type = 2 Then load_a_cb(3, res_cb, False, 0, False, False, -1) : res_lab.Text = "Colour:"
        If rule_edit_type = 3 Then load_a_cb(4, res_cb, False, 0, False, False, -1) : res_lab.Text = "Shape:"
        unpack_layer_rules(tran_rule_string)
        dsp_rulez()
    End Sub

    Private Sub dsp_rulez()
        rule_lb.Items.Clear()
        For i As Integer = 0 To rule_count - 1
            Dim k As Integer = InStr(rule_letterz, rule_commandd(i)) - 1
            If k = 0 Then
                rule_lb.Items.Add("Always -> " & rule_layer(i))
            Else
                rule_lb.Items.Add(CStr(cmd_cb.Items(k)).Replace("Field", rule_val2(i)).Replace("Value", rule_val1(i)) & " -> " & rule_layer(i))
            End If
        Next
    End Sub

    Private Sub rule_lb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles rule_lb.SelectedIndexChanged
        Dim i As Integer = rule_lb.SelectedIndex
        If i < 0 Then Exit Sub
        cmd_cb.SelectedIndex = InStr(rule_letterz, rule_commandd(i)) - 1
        fld_cb.Text = rule_val2(i)
        val_tb.Text = rule_val1(i)
        res_cb.Text = rule_layer(i)
    End Sub

    ''' <summary>
    ''' Writes the controls into rule i; a rule needs a result, and a test needs a field.
    ''' </summary>
    Private Function put_rule(ByVal i As Integer) As Boolean
        If cmd_cb.SelectedIndex < 0 Or Trim(res_cb.Text) = "" Or (cmd_cb.SelectedIndex > 0 And Trim(fld_cb.Text) = "") Then
            MsgBox("A rule needs a test, a field for the test and a result.", MsgBoxStyle.Critical, "Error")
            Return False
        End If
        If i = rule_count Then
            rule_count += 1
            chk_array("layerrule", 5, 1, False)
        End If
        rule_commandd(i) = Mid(rule_letterz, cmd_cb.SelectedIndex + 1, 1)
        rule_layer(i) = Trim(res_cb.Text)
        rule_val1(i) = ""
        rule_val2(i) = ""
        If cmd_cb.SelectedIndex > 0 Then rule_val1(i) = val_tb.Text : rule_val2(i) = Trim(fld_cb.Text)
        dsp_rulez()
        Return True
    End Function

    Private Sub add_but_Click(sender As Object, e As EventArgs) Handles add_but.Click
        put_rule(rule_count)
    End Sub

    Private Sub upd_but_Click(sender As Object, e As EventArgs) Handles upd_but.Click
        If rule_lb.SelectedIndex < 0 Then Exit Sub
        put_rule(rule_lb.SelectedIndex)
    End Sub

    Private Sub del_but_Click(sender As Object, e As EventArgs) Handles del_but.Click
        Dim i As Integer = rule_lb.SelectedIndex
        If i < 0 Then Exit Sub
        For g As Integer = i To rule_count - 2
            rule_commandd(g) = rule_commandd(g + 1)
            rule_layer(g) = rule_layer(g + 1)
            rule_val1(g) = rule_val1(g + 1)
            rule_val2(g) = rule_val2(g + 1)
        Next
        rule_count -= 1
        dsp_rulez()
    End Sub

    Private Sub ok_but_Click(sender As Object, e As EventArgs) Handles ok_but.Click
        tran_rule_string = repack_layer_rule()
        Me.Close()
    End Sub

    Private Sub can_but_Click(sender As Object, e As EventArgs) Handles can_but.Click
        Me.Close()
    End Sub
End Class
