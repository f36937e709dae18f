''' <summary>
''' Exports, to a text file or the clipboard, a count of each value found in the records for each
''' ticked field. Named filters are loaded from and saved to text_sexport_filters.axr through
''' filt_names and filt_bodies, and each holds a list of field names; choosing one in filter_cb sets
''' the ticks in fields_clb. Both export buttons call get_checked_fieldz, which stores the zero
''' option in Form1 and writes the current ticks back into the selected filter. They then pass the
''' field names to build_text_summaryy.
''' </summary>
Class export_summary
    Private filt_names As New List(Of String)
    Private filt_bodies As New List(Of String)
    Private filt_path As String

    ' A summary filter lists field names, one a line; selecting it checks those fields.
    Private Sub export_summary_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        filt_path = system_work_path & "\Active\text_sexport_filters.axr"
        load_filter_filee(filt_path, filt_names, filt_bodies)
        filter_cb.Items.AddRange(filt_names.ToArray)
        For i As Integer = 0 To fields_count - 1
            fields_clb.Items.Add(fields_namee(i))
        Next
        zero_cb.Checked = Form1.export_summ_zero
        ' Setting the index raises filter_cb_SelectedIndexChanged, so the first filter's fields
        ' come up ticked.
        If filter_cb.Items.Count > 0 Then filter_cb.SelectedIndex = 0
    End Sub

    Private Sub filter_cb_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles filter_cb.SelectedIndexChanged
        ' A body written by get_checked_fieldz ends with vbLf, so Split leaves an empty last
        ' element, which matches no field name.
        Dim fnz() As String = Split(filt_bodies(filter_cb.SelectedIndex), vbLf)
        For i As Integer = 0 To fields_clb.Items.Count - 1
            ' A field is ticked only if its name is one of the body's lines, and every other field
            ' is cleared.
            fields_clb.SetItemChecked(i, Array.IndexOf(fnz, fields_clb.Items(i)) >= 0)
        Next
    End Sub

    ' The checked fields are kept as the selected filter before each export.
    Private Function get_checked_fieldz() As List(Of String)
        Form1.export_summ_zero = zero_cb.Checked
        Dim ls As New List(Of String)
        For Each o As Object In fields_clb.CheckedItems
            ls.Add(o)
        Next
        If filter_cb.SelectedIndex >= 0 Then
            ' Each export overwrites the selected filter with the current ticks and saves the
            ' file, so a filter keeps the fields of the last export made with it.
            filt_bodies(filter_cb.SelectedIndex) = Join(ls.ToArray, vbLf) & vbLf
            save_filter_filee(filt_path, filt_names, filt_bodies)
        End If
        Return ls
    End Function

    Private Sub file_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles file_but.Click
        Form1.sfd.Title = "Export Text Summary"
        Form1.sfd.FileName = ""
        Form1.sfd.Filter = "Text Files (*.txt)|*.txt"
        If Form1.sfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        Dim txt As String = build_text_summaryy(get_checked_fieldz(), zero_cb.Checked)
        ' When create_sw returns False, nothing is written and no message is shown.
        If Not create_sw(Form1.sfd.FileName) Then Exit Sub
        sw.Write(txt)
        sw.Close()
        MsgBox("File Saved")
    End Sub

    Private Sub clip_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles clip_but.Click
        set_clipboard_text(build_text_summaryy(get_checked_fieldz(), zero_cb.Checked), True, "")
    End Sub

    ''' <summary>
    ''' For each field: its grid title, then one "value TAB count" line per value found in the
    ''' records, in order of first appearance. With with_zero a dropdown field (type 130) lists
    ''' its entries first, those with no records showing 0.
    ''' </summary>
    Friend Function build_text_summaryy(ByVal fnames As List(Of String), ByVal with_zero As Boolean) As String
        Dim outp As New System.Text.StringBuilder
        Dim i, j, k As Integer
        For Each fn As String In fnames
            k = get_field_index_from_name(fn)
            ' Names that match no field are skipped.
            If k < 0 Then Continue For
            Dim vals As New List(Of String)
            Dim cnts As New List(Of Integer)
            ' For example, a field with entries A, B and C whose records hold A and A gives A 2, B
            ' 0 and C 0. Without with_zero only A 2 appears.
            If with_zero And fields_typk(k) = 130 Then
                unpack_combo_line_squiggleTERMy(fields_controldata(k))
                For i = 0 To unpack_combo_count - 1
                    vals.Add(unpack_combo_data(i))
                    cnts.Add(0)
                Next
            End If
            For i = 0 To data_count - 1
                unpack_data_linea(data(i))
                tp = get_raw_name_data(fields_namee(k), False)
                ' Records with no value in this field are not counted.
                If tp = "" Then Continue For
                j = vals.IndexOf(tp)
                If j < 0 Then
                    vals.Add(tp)
                    cnts.Add(0)
                    j = vals.Count - 1
                End If
                cnts(j) = cnts(j) + 1
            Next
            outp.Append(fields_gridtitle(k) & vbCrLf)
            For j = 0 To vals.Count - 1
                outp.Append(vals(j) & vbTab & cnts(j) & vbCrLf)
            Next
            outp.Append(vbCrLf)
        Next
        Return outp.ToString
    End Function
End Class
