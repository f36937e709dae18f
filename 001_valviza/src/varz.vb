''' <summary>
''' Edits the template's variables (the VARZz_* table) on a copy; OK writes the copy back.
''' A variable keeps its id when edited; a new one gets the next free id.
''' </summary>
Friend Class varz
    ''' <summary>
    ''' Parallel lists where index i in each list describes the same variable, so every add and
    ''' remove touches all five together. They are a working copy: Cancel leaves the VARZz_* arrays
    ''' untouched.
    ''' </summary>
    Dim vz_name, vz_val, vz_desc As New List(Of String)
    Dim vz_id, vz_mult As New List(Of Short)

    Private Sub varz_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Copies the first VARZz_count entries. The default value is the one shown and edited
        ' here, and the current value is not read.
        For i As Integer = 0 To VARZz_count - 1
            vz_name.Add(VARZz_name(i)) : vz_val.Add(VARZz_DEFvaluee(i)) : vz_desc.Add(VARZz_desc(i))
            vz_id.Add(VARZz_id(i)) : vz_mult.Add(VARZz_mult_type(i))
        Next
        dsp_vz_list()
    End Sub

    ''' <summary>
    ''' Rebuilds the list box from the lists, so a list box index is always the matching list index.
    ''' Each row reads "name = value".
    ''' </summary>
    Private Sub dsp_vz_list()
        vz_lb.Items.Clear()
        For i As Integer = 0 To vz_name.Count - 1
            vz_lb.Items.Add(vz_name(i) & " = " & vz_val(i))
        Next
    End Sub

    Private Sub vz_lb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles vz_lb.SelectedIndexChanged
        ' With no selection the text boxes keep their previous contents.
        If vz_lb.SelectedIndex < 0 Then Return
        nam_tb.Text = vz_name(vz_lb.SelectedIndex)
        val_tb.Text = vz_val(vz_lb.SelectedIndex)
        des_tb.Text = vz_desc(vz_lb.SelectedIndex)
    End Sub

    ''' <summary>
    ''' Checks the text boxes; skip is the row being updated, which may keep its own name.
    ''' </summary>
    Private Function chk_vz_entry(skip As Integer) As Boolean
        ' Any failed text check stops the add or update before the duplicate-name scan runs.
        If Not text_chkKr(1, nam_tb.Text, "Variable Name", False, True) Then Return False
        If Not text_chkKr(3, val_tb.Text, "Default Value", False, False) Then Return False
        If Not text_chkKr(3, des_tb.Text, "Description", False, False) Then Return False
        For i As Integer = 0 To vz_name.Count - 1
            ' The comparison ignores case, so "Rate" and "RATE" clash. An add passes -1 and checks
            ' every row, while an update skips its own row so it may keep or recase its name.
            If i <> skip And vz_name(i).ToUpper = nam_tb.Text.ToUpper Then
                MsgBox("Variable name already used.", MsgBoxStyle.Critical)
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub add_but_Click(sender As Object, e As EventArgs) Handles add_but.Click
        If Not chk_vz_entry(-1) Then Return
        ' The new id is one above the largest id, not the count: ids 1 and 4 give 5, and an empty
        ' list gives 1. A deleted id is reused only if it was the largest.
        Dim nid As Short = 0
        For Each d As Short In vz_id
            If d > nid Then nid = d
        Next
        vz_name.Add(nam_tb.Text) : vz_val.Add(val_tb.Text) : vz_desc.Add(des_tb.Text)
        vz_id.Add(nid + 1) : vz_mult.Add(-1)
        dsp_vz_list()
        vz_lb.SelectedIndex = vz_name.Count - 1
    End Sub

    Private Sub upd_but_Click(sender As Object, e As EventArgs) Handles upd_but.Click
        Dim i As Integer = vz_lb.SelectedIndex
        If i < 0 Then Return
        If Not chk_vz_entry(i) Then Return
        ' The id and mult type are left as they were.
        vz_name(i) = nam_tb.Text : vz_val(i) = val_tb.Text : vz_desc(i) = des_tb.Text
        dsp_vz_list()
        vz_lb.SelectedIndex = i
    End Sub

    Private Sub del_but_Click(sender As Object, e As EventArgs) Handles del_but.Click
        Dim i As Integer = vz_lb.SelectedIndex
        If i < 0 Then Return
        ' The selection is gone after the rebuild, so the text boxes still hold the deleted row's
        ' values.
        If Not do_yesno_box("delete_one", "") Then Return
        vz_name.RemoveAt(i) : vz_val.RemoveAt(i) : vz_desc.RemoveAt(i) : vz_id.RemoveAt(i) : vz_mult.RemoveAt(i)
        dsp_vz_list()
    End Sub

    Private Sub okbut_Click(sender As Object, e As EventArgs) Handles okbut.Click
        ' The arrays are rewritten from index 0 in list order. chk_array runs before each row with
        ' VARZz_count still equal to i, and entries past the new count are left in the arrays.
        VARZz_count = 0
        For i As Integer = 0 To vz_name.Count - 1
            chk_array("varz", 1, 1, False)
            ' Every current value is reset to its default.
            VARZz_name(i) = vz_name(i) : VARZz_DEFvaluee(i) = vz_val(i) : VARZz_CURvalue(i) = vz_val(i)
            VARZz_desc(i) = vz_desc(i) : VARZz_id(i) = vz_id(i) : VARZz_mult_type(i) = vz_mult(i)
            VARZz_count += 1
        Next
        changez_template = True
        changez_database = True
        set_to_reload_drawstak_display()
        Me.Close()
    End Sub

    ''' <summary>
    ''' The lists are simply dropped, so nothing reaches the globals.
    ''' </summary>
    Private Sub canbut_Click(sender As Object, e As EventArgs) Handles canbut.Click
        Me.Close()
    End Sub
End Class
