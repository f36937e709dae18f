''' <summary>
''' Picker for the caller's list; typak 1 is the field type list of mod_form's Add. OK leaves the
''' row in gp_return and its code in gp_return_text; Cancel leaves gp_return at -1.
''' </summary>
Friend Class pick_formula_command
    Friend typak As Integer
    Dim pfc_kodes() As String = {"adt", "astl", "astb", "ampl", "aspn", "ampn", "asn", "amn", "amt", "addl", "afrm", "andd", "afrp", "sref", "cs", "avvd", "atab", "acol", "axyz"}

    Private Sub pick_formula_command_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        gp_return = -1
        gp_return_text = ""
        pfc_lb.Items.Clear()
        If typak = 1 Then
            pfc_lb.Items.AddRange(New Object() {"Date / Time", "Text (single line)", "Text Box (multiple lines)", "Multiple Pick List",
                "Single Positive Number", "Multiple Positive Numbers", "Single Number", "Multiple Numbers", "Tick Box Pages",
                "Dropdown List", "Formula", "Nested Dropdown List", "Preset Formula", "Area / Length / Point Count",
                "Crown Shape", "Variable", "Table / Score", "Colour", "Map XYZ"})
        End If
    End Sub

    Private Sub okbut_Click(sender As Object, e As EventArgs) Handles okbut.Click
        If pfc_lb.SelectedIndex < 0 Then Return
        gp_return = pfc_lb.SelectedIndex
        gp_return_text = pfc_kodes(pfc_lb.SelectedIndex)
        Me.Close()
    End Sub

    Private Sub pfc_lb_DoubleClick(sender As Object, e As EventArgs) Handles pfc_lb.DoubleClick
        okbut_Click(sender, e)
    End Sub

    Private Sub canbut_Click(sender As Object, e As EventArgs) Handles canbut.Click
        gp_return = -1
        Me.Close()
    End Sub
End Class
