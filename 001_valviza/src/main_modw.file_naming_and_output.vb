' Builds an output path that does not clash with an existing file by adding a rising number to the
' base name, and writes text to the shared writer sw only while SW_loopar is 1.
Partial Module main_modw
    Friend Function make_valid_target_filenama(pathy As String, force_ext As String) As String
        Dim noex As String
        Dim ex As String
        Dim dname As String
        Dim sharp As Int16
        Dim insert_number As String
        noex = System.IO.Path.GetFileNameWithoutExtension(System.IO.Path.GetFileName(pathy))
        ex = System.IO.Path.GetExtension(pathy)
        ' A non-empty force_ext replaces the extension as given, so it needs its own leading dot.
        If (force_ext <> "") Then ex = force_ext
        dname = pathy
        sharp = 1
        Dim exists As Boolean
        insert_number = ""
        Do
            dname = System.IO.Path.Combine(If(System.IO.Path.GetDirectoryName(pathy), ""), noex + insert_number + ex)
            exists = System.IO.File.Exists(dname)
            If (exists = False) Then Exit Do
            ' The first try has no number, then 1, 2 and so on: if a.txt and a1.txt exist, the
            ' result is a2.txt.
            insert_number = Trim(sharp.ToString())
            sharp += 1
        Loop
        Return dname
    End Function
    Friend Sub SSW(tbi As String)
        If SW_loopar = 1 Then
            sw.Write(tbi)
        End If
    End Sub
End Module
