''' <summary>
''' Edits the tick box pages of a type 120 field held in the unpack_cb_* arrays: the caller
''' unpacks them before and packs them after, and only when OK has set edit_control_returnn.
''' Each page is a line and each of its tick boxes a line below it starting with ">".
''' </summary>
Friend Class cb_mod_form
    Friend doing_sitefield_screen As Boolean

    Private Sub cb_mod_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If doing_sitefield_screen Then
            Label1.Visible = False : tb_tb.Visible = False
            Label3.Visible = False : id_tb.Visible = False
            Label2.Text = "Field Title:"
        End If
        Dim a, b As Integer
        cb_tb.Text = ""
        For a = 0 To unpack_cb_count - 1
            If unpack_cb_parent(a) = "" Then
                cb_tb.AppendText(unpack_cb_data(a) & vbCrLf)
                For b = 0 To unpack_cb_count - 1
                    If unpack_cb_parent(b) = unpack_cb_data(a) Then cb_tb.AppendText(">" & unpack_cb_data(b) & vbCrLf)
                Next
            End If
        Next
    End Sub

    Private Sub okbut_Click(sender As Object, e As EventArgs) Handles okbut.Click
        If Not doing_sitefield_screen Then
            If Not chk_id_titz(id_tb.Text, tb_tb.Text, etb_tb.Text) Then Return
            Dim i As Integer = get_field_index_from_name(id_tb.Text)
            If i >= 0 And i <> modification_index Then MsgBox("Id Name already used.", MsgBoxStyle.Critical) : Return
        ElseIf Not text_chkKr(3, etb_tb.Text, "Field Title", False, False) Then
            Return
        End If
        Dim pagg As String = ""
        Dim ln As String
        unpack_cb_count = 0
        For Each ln In cb_tb.Lines
            ln = Trim(ln)
            If ln = "" Or ln = ">" Then Continue For
            chk_array("unpack_cb", 5, 1, False)
            unpack_cb_parent(unpack_cb_count) = ""
            If ln.StartsWith(">") Then
                ln = Trim(Mid(ln, 2))
                If pagg = "" Then MsgBox("Tick box before any page: " & ln, MsgBoxStyle.Critical) : Return
                unpack_cb_parent(unpack_cb_count) = pagg
            Else
                pagg = ln
            End If
            If Not text_chkKr(3, ln, "Tick Box Pages", False, False) Then Return
            unpack_cb_data(unpack_cb_count) = ln
            unpack_cb_count += 1
        Next
        edit_control_returnn = True
        Me.Close()
    End Sub

    Private Sub canbut_Click(sender As Object, e As EventArgs) Handles canbut.Click
        Me.Close()
    End Sub
End Class
