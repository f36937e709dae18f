''' <summary>
''' Builds a text export with one line per record from a named filter whose body holds command
''' lines. Filters are loaded from and saved to text_export_filters.axr through the parallel lists
''' filt_names and filt_bodies, and every edit rewrites the whole file. The selected filter index
''' and the header option are kept in Form1 between openings. File and clipboard exports pass the
''' selected body to build_text_exportt, which calls export_a_linee for the header (row -1) and then
''' for each record.
''' </summary>
Class export_text
    Private filt_names As New List(Of String)
    Private filt_bodies As New List(Of String)
    Private filt_path As String

    Private Sub export_text_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        filt_path = system_work_path & "\Active\text_export_filters.axr"
        load_filter_filee(filt_path, filt_names, filt_bodies)
        filter_cb.Items.AddRange(filt_names.ToArray)
        For i As Integer = 0 To Form1.export_command_list_count - 1
            cmd_cb.Items.Add(Form1.export_command_listt(i))
        Next
        For i As Integer = 0 To fields_count - 1
            field_cb.Items.Add(fields_namee(i))
        Next
        header_cb.Checked = Form1.header_export_filter <> 0
        ' The stored index is used only if it still names a filter in the list.
        If Form1.current_export_filterr >= 0 And Form1.current_export_filterr < filter_cb.Items.Count Then filter_cb.SelectedIndex = Form1.current_export_filterr
    End Sub

    Private Sub export_text_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Form1.current_export_filterr = filter_cb.SelectedIndex
        Form1.header_export_filter = IIf(header_cb.Checked, 1, 0)
    End Sub

    ' Each command line of a filter is "command|field|text", command being an index into
    ' export_command_listt.
    Private Sub filter_cb_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles filter_cb.SelectedIndexChanged
        cmd_lb.Items.Clear()
        For Each cl As String In Split(filt_bodies(filter_cb.SelectedIndex), vbLf)
            Dim pz() As String = Split(cl, "|", 3)
            ' Val of a non-number gives 0, and Mod keeps the command number inside
            ' export_command_listt.
            If pz.Length = 3 Then cmd_lb.Items.Add(Form1.export_command_listt(Val(pz(0)) Mod Form1.export_command_list_count) & "   [" & pz(1) & "]   """ & pz(2) & """")
        Next
    End Sub

    Private Sub add_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles add_but.Click
        If filter_cb.SelectedIndex < 0 Or cmd_cb.SelectedIndex < 0 Then Exit Sub
        ' Each added line ends with vbLf, so the body's last Split element is empty and is skipped
        ' wherever pz.Length is checked.
        filt_bodies(filter_cb.SelectedIndex) &= cmd_cb.SelectedIndex & "|" & field_cb.Text & "|" & text_tb.Text & vbLf
        save_filter_filee(filt_path, filt_names, filt_bodies)
        filter_cb_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub del_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles del_but.Click
        If cmd_lb.SelectedIndex < 0 Then Exit Sub
        Dim ls As New List(Of String)(Split(filt_bodies(filter_cb.SelectedIndex), vbLf))
        ls.RemoveAt(cmd_lb.SelectedIndex)
        filt_bodies(filter_cb.SelectedIndex) = Join(ls.ToArray, vbLf)
        save_filter_filee(filt_path, filt_names, filt_bodies)
        filter_cb_SelectedIndexChanged(Nothing, Nothing)
    End Sub

    Private Sub new_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles new_but.Click
        If Trim(text_tb.Text) = "" Then do_a_message(1, 0, "", False) : Exit Sub
        filt_names.Add(Trim(text_tb.Text))
        filt_bodies.Add("")
        save_filter_filee(filt_path, filt_names, filt_bodies)
        filter_cb.Items.Add(Trim(text_tb.Text))
        ' Selecting the new filter raises filter_cb_SelectedIndexChanged, which clears cmd_lb
        ' because the empty body has no three-part line.
        filter_cb.SelectedIndex = filter_cb.Items.Count - 1
    End Sub

    Private Sub file_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles file_but.Click
        If filter_cb.SelectedIndex < 0 Then Exit Sub
        Form1.sfd.Title = "Export Text File"
        Form1.sfd.FileName = ""
        Form1.sfd.Filter = "Text Files (*.txt)|*.txt"
        If Form1.sfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        If Not create_sw(Form1.sfd.FileName) Then Exit Sub
        sw.Write(build_text_exportt(filt_bodies(filter_cb.SelectedIndex), header_cb.Checked))
        sw.Close()
        MsgBox("File Saved")
    End Sub

    Private Sub clip_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles clip_but.Click
        If filter_cb.SelectedIndex < 0 Then Exit Sub
        set_clipboard_text(build_text_exportt(filt_bodies(filter_cb.SelectedIndex), header_cb.Checked), True, "")
    End Sub

    ''' <summary>
    ''' One line per record, built by the filter's commands in order. With with_header a first
    ''' line gives the field names in place of the values.
    ''' </summary>
    Friend Function build_text_exportt(ByVal filt As String, ByVal with_header As Boolean) As String
        Dim outp As New System.Text.StringBuilder
        ' Starting at -1 makes export_a_linee build the header line before record 0.
        For r As Integer = IIf(with_header, -1, 0) To data_count - 1
            Dim lin As String = export_a_linee(filt, r)
            ' A record whose line is Nothing, because command 9 found its field empty, is left
            ' out.
            If lin IsNot Nothing Then outp.Append(lin & vbCrLf)
        Next
        Return outp.ToString
    End Function

    ''' <summary>
    ''' Builds the line of record r (r = -1: the header line). Returns Nothing when command 9
    ''' finds its field empty. The main field of commands 6 and 7 is the first field added.
    ''' </summary>
    Private Function export_a_linee(ByVal filt As String, ByVal r As Integer) As String
        If r >= 0 Then unpack_data_linea(data(r))
        Dim lin As String = ""
        Dim m1 As Integer = -1
        Dim m2 As Integer = -1
        For Each cl As String In Split(filt, vbLf)
            Dim pz() As String = Split(cl, "|", 3)
            If pz.Length < 3 Then Continue For
            Dim k As Integer = Val(pz(0))
            Dim v As String = pz(1)
            Dim t As String = pz(2)
            If r >= 0 Then
                v = get_raw_name_data(pz(1), False)
            ElseIf k >= 8 And k <> 9 Then
                k = 0
            End If
            Dim b1 As Integer = InStr(v, "(")
            ' With no "(", b1 is 0 and the search for ")" starts at 1, so commands 8 and 11 also
            ' require b2 > b1.
            Dim b2 As Integer = InStr(b1 + 1, v, ")")
            Select Case k
                Case 0
                Case 1 : If v <> "" Then v = "(" & v & ")"
                Case 2 : If v <> "" Then v = "[" & v & "]"
                Case 3 : v = t
                Case 4 : If v <> "" Then v = t & v
                Case 5 : If v <> "" Then v = v & t
                Case 6, 7
                    If m1 >= 0 Then
                        ' Command 6 inserts at m1 and command 7 at m2. Because m1 never moves, a
                        ' later command 6 goes before text an earlier one inserted, while m2 grows
                        ' by the text's length.
                        lin = lin.Insert(IIf(k = 6, m1, m2), t)
                        m2 = m2 + t.Length
                    End If
                    Continue For
                ' For example, "Smith (Jo)" gives b1 7 and b2 10, so Mid(v, 8, 2) is "Jo". Command
                ' 11 turns the same value into "Jo (Smith)".
                Case 8 : v = If(b1 > 0 And b2 > b1, Mid(v, b1 + 1, b2 - b1 - 1), "")
                Case 9
                    If v = "" Then Return Nothing
                    Continue For
                Case 10 : If InStr(v, " ") > 0 Then v = Mid(v, 1, InStr(v, " ") - 1)
                Case 11 : If b1 > 0 And b2 > b1 Then v = Trim(Mid(v, b1 + 1, b2 - b1 - 1)) & " (" & Trim(Mid(v, 1, b1 - 1)) & ")"
                Case 12
                    Dim itz() As String = Split(v, ",")
                    ' t is a zero-based index into the comma-separated list: with v "a, b, c" and
                    ' t "1" the result is "b", and an index out of range gives "".
                    v = If(Val(t) >= 0 And Val(t) < itz.Length, Trim(itz(Val(t))), "")
                Case Else
                    Continue For
            End Select
            ' The first command that adds a value rather than literal text fixes the main field,
            ' with m1 where that value starts in lin and m2 where it ends. For example, "3|x|Name:
            ' " followed by a field holding "Bob" gives m1 6 and m2 9, and a following "7|x| Jr"
            ' then makes "Name: Bob Jr".
            If m1 < 0 And k <> 3 Then
                m1 = lin.Length
                m2 = m1 + v.Length
            End If
            lin = lin & v
        Next
        Return lin
    End Function
End Class
