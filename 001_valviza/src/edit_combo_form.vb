''' <summary>
''' Edits a dropdown or multiple pick list: the caller fills ec_lb (load_listboxx) and the other
''' controls, and reads them back (unload_listbox) only when OK has set edit_control_returnn.
''' For a site field only the title, kept in dpf_tb, and the list are shown.
''' </summary>
Friend Class edit_combo_form
    ''' <summary>
    ''' Set by the caller before the form is shown. Load reads it once to hide the id, title and
    ''' copy controls, and okbut_Click reads it to skip the id checks.
    ''' </summary>
    Friend doing_sitefield_screen As Boolean

    Private Sub edit_combo_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If doing_sitefield_screen Then
            Label1.Visible = False : tb_tb.Visible = False
            Label2.Visible = False : etb_tb.Visible = False
            Label3.Visible = False : id_tb.Visible = False
            cop_cb.Visible = False
            dt_lab.Text = "Field Title:"
        End If
    End Sub

    Private Sub add_but_Click(sender As Object, e As EventArgs) Handles add_but.Click
        Dim ent As String = Trim(ent_tb.Text)
        If ent = "" Then Return
        If Not text_chkKr(3, ent, "List Item", False, False) Then Return
        ' Items.Contains compares with string equality, so "Red" and "red" can both be added but a
        ' second exact "Red" is refused.
        If ec_lb.Items.Contains(ent) Then
            MsgBox("Item already in the list.", MsgBoxStyle.Exclamation)
            Return
        End If
        ec_lb.Items.Add(ent)
        ent_tb.Text = ""
    End Sub

    Private Sub del_but_Click(sender As Object, e As EventArgs) Handles del_but.Click
        If ec_lb.SelectedIndex < 0 Then Return
        ec_lb.Items.RemoveAt(ec_lb.SelectedIndex)
    End Sub

    Private Sub mu_but_Click(sender As Object, e As EventArgs) Handles mu_but.Click
        Dim i As Integer = ec_lb.SelectedIndex
        ' An index below 1 means either nothing is selected (-1) or the top item is selected, and
        ' the top item cannot move up.
        If i < 1 Then Return
        Dim itm As Object = ec_lb.Items(i)
        ec_lb.Items.RemoveAt(i)
        ec_lb.Items.Insert(i - 1, itm)
        ' Reselecting the moved item lets repeated clicks keep moving the same entry.
        ec_lb.SelectedIndex = i - 1
    End Sub

    Private Sub md_but_Click(sender As Object, e As EventArgs) Handles md_but.Click
        Dim i As Integer = ec_lb.SelectedIndex
        ' Stops when nothing is selected or when the last item is selected.
        If i < 0 Or i >= ec_lb.Items.Count - 1 Then Return
        Dim itm As Object = ec_lb.Items(i)
        ec_lb.Items.RemoveAt(i)
        ec_lb.Items.Insert(i + 1, itm)
        ec_lb.SelectedIndex = i + 1
    End Sub

    Private Sub okbut_Click(sender As Object, e As EventArgs) Handles okbut.Click
        If Not doing_sitefield_screen Then
            If Not chk_id_titz(id_tb.Text, tb_tb.Text, etb_tb.Text) Then Return
            Dim i As Integer = get_field_index_from_name(id_tb.Text)
            ' A match at modification_index is the field being edited, so only an id already used
            ' at another index is refused.
            If i >= 0 And i <> modification_index Then MsgBox("Id Name already used.", MsgBoxStyle.Critical) : Return
        End If
        If Not text_chkKr(3, dpf_tb.Text, dt_lab.Text, False, False) Then Return
        edit_control_returnn = True
        Me.Close()
    End Sub

    Private Sub canbut_Click(sender As Object, e As EventArgs) Handles canbut.Click
        Me.Close()
    End Sub
End Class
