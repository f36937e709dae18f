Imports System.IO

Class import_form
    Private filt_names As New List(Of String)
    Private filt_bodies As New List(Of String)

    Private Sub import_form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        import_return = 0
        load_filter_filee(system_work_path & "\Active\text_import_filters.axr", filt_names, filt_bodies)
        If filt_names.Count = 0 Then do_a_message(8, 2, "", False)
        filter_cb.Items.AddRange(filt_names.ToArray)
        If Form1.current_import_filter >= 0 And Form1.current_import_filter < filter_cb.Items.Count Then filter_cb.SelectedIndex = Form1.current_import_filter
    End Sub

    Private Sub browse_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles browse_but.Click
        Form1.ofd.Title = "Import Text File"
        Form1.ofd.FileName = ""
        Form1.ofd.Filter = "Text Files (*.txt;*.csv)|*.txt;*.csv|All Files (*.*)|*.*"
        If Form1.ofd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
        path_tb.Text = Form1.ofd.FileName
    End Sub

    Private Sub import_but_Click(ByVal sender As Object, ByVal e As EventArgs) Handles import_but.Click
        If filter_cb.SelectedIndex < 0 Then Exit Sub
        Form1.current_import_filter = filter_cb.SelectedIndex
        Dim n As Integer = import_text_filee(path_tb.Text, filt_bodies(filter_cb.SelectedIndex))
        If n < 0 Then
            do_a_message(7, 2, "", True)
            Exit Sub
        End If
        ' import_return 1 tells the caller that records were added.
        If n > 0 Then import_return = 1
        MsgBox(n & " records imported.", MsgBoxStyle.Information, "Import Text")
        Me.Close()
    End Sub

    ''' <summary>
    ''' The filter's first line is the delimiter (TAB for a tab). Any further lines name the
    ''' columns in order; without them the file's first line holds the names. Each row is appended
    ''' as a record of name#value~ items, empty cells left out; a name matching a field takes that
    ''' field's spelling. Returns the number of records added, or -1 if the file is missing.
    ''' </summary>
    Friend Function import_text_filee(ByVal fpath As String, ByVal filt As String) As Integer
        If Not File.Exists(fpath) Then Return -1
        Dim flines() As String = Split(filt, vbLf)
        Dim delim As String = flines(0)
        If delim.ToUpper = "TAB" Then delim = vbTab
        Dim colz As New List(Of String)
        Dim i, k As Integer
        For i = 1 To flines.Length - 1
            If flines(i) <> "" Then colz.Add(flines(i))
        Next
        Dim added As Integer = 0
        Using tfp As New FileIO.TextFieldParser(fpath)
            tfp.SetDelimiters(delim)
            tfp.HasFieldsEnclosedInQuotes = True
            If colz.Count = 0 And Not tfp.EndOfData Then colz.AddRange(tfp.ReadFields)
            For i = 0 To colz.Count - 1
                colz(i) = Trim(colz(i))
                k = get_field_index_from_name(colz(i))
                If k >= 0 Then colz(i) = fields_namee(k)
            Next
            Do While Not tfp.EndOfData
                Dim cells() As String = tfp.ReadFields
                Dim rec As String = ""
                For i = 0 To Math.Min(cells.Length, colz.Count) - 1
                    If colz(i) <> "" And Trim(cells(i)) <> "" Then rec &= colz(i) & "#" & Replace(Trim(cells(i)), "~", "") & "~"
                Next
                If rec <> "" Then
                    chk_array("data", 5, 1, False)
                    data(data_count) = rec
                    data_count = data_count + 1
                    added = added + 1
                End If
            Loop
        End Using
        Return added
    End Function
End Class
