''' <summary>
''' Text editor behind AXIOMEDITEXT. Callers fill atb_tb and the options, show it and read atb_tb
''' back while axiom_return_status is 0 or more. New_kodee -1 edits the user notes itself, -3 is
''' several lines and -4 one line. Spec_chaz is the text_chkKr rule the text must pass (-1 none).
''' </summary>
Friend Class axomedit
    Friend New_kodee As Short = -3
    Friend Spec_chaz As Short = -1
    Friend Allow_nothingg As Boolean = True
    Friend Allow_multiLine As Boolean
    Friend Allow_dropdownn As Boolean
    Friend Idf_index As Integer = -1
    Friend axiom_return_status As Short = -1

    Private Sub axomedit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        axiom_return_status = -1
        atb_tb.Multiline = Allow_multiLine
        If New_kodee = -3 Then atb_tb.Multiline = True
        If New_kodee = -4 Then atb_tb.Multiline = False
        atb_tb.AcceptsReturn = atb_tb.Multiline
        notes_cb.Visible = (New_kodee = -1)
        If New_kodee = -1 Then
            atb_tb.Text = conv_woop_into_1310(Form1.notes_user_notes, "^")
            notes_cb.Checked = Form1.notes_user_dispp
        End If
        ' The drop-down offers the items of field Idf_index's list.
        atb_cb.Items.Clear()
        If Allow_dropdownn And Idf_index >= 0 Then
            unpack_combo_line_squiggleTERMy(fields_controldata(Idf_index))
            For counta As Integer = 0 To unpack_combo_count - 1
                atb_cb.Items.Add(unpack_combo_data(counta))
            Next
        End If
        atb_cb.Visible = (atb_cb.Items.Count <> 0)
        If Form1.axomedit_font > 0 Then atb_tb.Font = New Font(atb_tb.Font.FontFamily, Form1.axomedit_font)
        If Form1.axomedit_w > 0 Then Me.Size = New Size(Form1.axomedit_w, Form1.axomedit_h)
        If Form1.axomedit_maxx <> 0 Then Me.WindowState = FormWindowState.Maximized
        atb_tb.SelectionStart = atb_tb.Text.Length
    End Sub

    Private Sub ok_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ok_but.Click
        If Spec_chaz >= 0 Then
            If Not text_chkKr(Spec_chaz, atb_tb.Text, Me.Text, False, Not Allow_nothingg) Then Exit Sub
        End If
        ' The notes are kept on one line of the database file, so line breaks are stored as "^".
        If New_kodee = -1 Then
            Form1.notes_user_notes = conv_1310_into_woop(atb_tb.Text, "^")
            Form1.notes_user_dispp = notes_cb.Checked
            changez_database = True
        End If
        axiom_return_status = 0
        Me.Close()
    End Sub

    Private Sub can_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles can_but.Click
        axiom_return_status = -1
        Me.Close()
    End Sub

    Private Sub atb_cb_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles atb_cb.SelectedIndexChanged
        If atb_cb.SelectedIndex >= 0 Then atb_tb.Text = atb_cb.Text
    End Sub

    Private Sub fup_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fup_but.Click, fdn_but.Click
        Form1.axomedit_font = CInt(atb_tb.Font.Size) + 2
        If sender Is fdn_but Then Form1.axomedit_font -= 4
        If Form1.axomedit_font < 8 Then Form1.axomedit_font = 8
        atb_tb.Font = New Font(atb_tb.Font.FontFamily, Form1.axomedit_font)
    End Sub

    Private Sub axomedit_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.axomedit_maxx = 0
        If Me.WindowState = FormWindowState.Maximized Then
            Form1.axomedit_maxx = 1
        Else
            Form1.axomedit_w = Me.Width
            Form1.axomedit_h = Me.Height
        End If
    End Sub
End Class
