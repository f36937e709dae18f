Class export_table

    ' Only table fields (type 557) can be exported.
    Private Sub export_table_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        For i As Integer = 0 To fields_count - 1
            If fields_typk(i) = 557 Then field_cb.Items.Add(fields_namee(i))
        Next
        If field_cb.Items.Count > 0 Then field_cb.SelectedIndex = 0
    End Sub

    ' The four buttons give export_table_as_text_image's output types: 0 text to the clipboard,
    ' 1 text file, 2 one PNG per record in a folder, 3 each image to the clipboard in turn.
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click, Button2.Click, Button3.Click, Button4.Click
        If field_cb.SelectedIndex < 0 Then Exit Sub
        Dim wokk As Short = 0
        Dim pth As String = ""
        If sender Is Button2 Then
            wokk = 1
            Form1.sfd.Title = "Export Table as Text File"
            Form1.sfd.InitialDirectory = Form1.default_tablefile_name
            Form1.sfd.FileName = ""
            Form1.sfd.Filter = "Text Files (*.txt)|*.txt"
            If Form1.sfd.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            pth = Form1.sfd.FileName
            Form1.default_tablefile_name = IO.Path.GetDirectoryName(pth)
        End If
        If sender Is Button3 Then wokk = 3
        If sender Is Button4 Then
            wokk = 2
            Dim fb As New FolderBrowserDialog
            fb.SelectedPath = Form1.default_tableimage_path
            If fb.ShowDialog() = Windows.Forms.DialogResult.Cancel Then Exit Sub
            pth = fb.SelectedPath
            Form1.default_tableimage_path = pth
        End If
        export_table_as_text_image(wokk, field_cb.Text, pth)
    End Sub
End Class
