' Checks user-entered text against numbered rule sets and converts two delimited string formats to
' and from module-level state. text_chkKr is the central checker, and chk_id_titz and
' chk_layer_text_legall call it with fixed rule numbers and titles. load_field_IuserVARZ parses
' item#name^moda*value~ records into the IuserVARZz_* arrays, and repack_iuservarz_string rebuilds
' that text from them. unpack_data_linea splits name#data~ items into the unpack_* settings and
' arrays, and repack_data_line writes them back. Each repack reads only what the matching load or
' unpack call, or later edits, left in the shared fields.
Partial Module main_modw

    ''' <summary>
    ''' Number of records parsed by load_field_IuserVARZ; the four arrays below are parallel and
    ''' only indexes 0 to count-1 hold current data.
    ''' </summary>
    Friend IuserVARZz_count As Integer
    Friend IuserVARZz_namee(0), IuserVARZz_FIELDitem(0), IuserVARZz_FIELDvalue(0) As String, IuserVARZz_FIELDmoda(0) As Short
    ''' <summary>
    ''' Reused by every repack_data_line call, which clears it first so no text carries over between
    ''' calls.
    ''' </summary>
    Private SB_repack_line As New System.Text.StringBuilder
    ''' <summary>
    ''' Returns False and shows a message if any of the three texts is empty or fails its text_chkKr
    ''' rule: rule 2 for the id and rule 3 for both titles.
    ''' </summary>
    Friend Function chk_id_titz(ByVal idd As String, ByVal gtit As String, ByVal etit As String) As Boolean
        tp = ""
        ' These tests run in order and each overwrites tp, so when several texts are empty only
        ' the last is reported; with idd and etit both empty the message names "Edit Title".
        If idd = "" Then tp = "Id Name"
        If gtit = "" Then tp = "Grid Title"
        If etit = "" Then tp = "Edit Title"
        If tp <> "" Then
            MsgBox(tp & " text not specified.", MsgBoxStyle.Critical)
            Return False
        End If
        If text_chkKr(2, idd, "Id Name", False, False) = False Then Return False
        If text_chkKr(3, gtit, "Grid Title", False, False) = False Then Return False
        If text_chkKr(3, etit, "Edit Title", False, False) = False Then Return False
        Return True
    End Function
    Friend Function chk_layer_text_legall(ByVal jupa As String, ByVal tit_insert As String) As Boolean
        ' Uses rule 20, whose failure message names the first offending character, and puts the
        ' caller's label into the message title.
        If text_chkKr(20, jupa, "Error - " & tit_insert & " layer.", False, False) = False Then Return False
        Return True
    End Function
    ''' <summary>
    ''' Reads records in the form item#name^moda*value~, building each field one character at a time
    ''' until its delimiter arrives. Example: "a#b^2*c~" gives item "a", name "b", moda 2, value "c"
    ''' and returns 1.
    ''' </summary>
    Friend Function load_field_IuserVARZ(ByVal datar As String) As Integer
        ' Resetting the count makes each call replace the earlier records instead of appending to
        ' them.
        IuserVARZz_count = 0
        If datar <> "" Then
            Dim ai As String = ""
            Dim Le, rr As Short
            rr = Len(datar)
            For Le = 1 To rr
                If Mid(datar, Le, 1) = "#" Then
                    ' Called with the current count each time a record starts, before its first
                    ' slot is written.
                    chk_array("ivarz", 5, 1, False)
                    IuserVARZz_FIELDitem(IuserVARZz_count) = ai
                    ai = ""
                ElseIf Mid(datar, Le, 1) = "^" Then
                    IuserVARZz_namee(IuserVARZz_count) = ai
                    ai = ""
                ElseIf Mid(datar, Le, 1) = "*" Then
                    ' Val yields 0 for text that is not numeric, so a bad mode field stores 0.
                    IuserVARZz_FIELDmoda(IuserVARZz_count) = CShort(Val(ai))
                    ai = ""
                ElseIf Mid(datar, Le, 1) = "~" Then
                    IuserVARZz_FIELDvalue(IuserVARZz_count) = ai
                    ' Only "~" completes a record; trailing text with no closing "~" is parsed but
                    ' never counted.
                    IuserVARZz_count += 1
                    ai = ""
                Else
                    ai = ai & Mid(datar, Le, 1)
                End If
            Next Le
        End If
        Return IuserVARZz_count
    End Function
    ''' <summary>
    ''' Returns True only when the rule chosen by tipe passes. A failing rule, or a tipe matching
    ''' none of the blocks, reaches the final Return False. no_message suppresses every message box.
    ''' </summary>
    Friend Function text_chkKr(ByVal tipe As Short, ByVal tixe As String, ByVal title As String, ByVal no_message As Boolean, ByVal make_error_if_no_data As Boolean) As Boolean
        Dim bad_char As Short = -1
        ' Empty or all-space text is rejected here only when requested; otherwise it goes on to
        ' the rule checks.
        If make_error_if_no_data = True Then
            If Trim(tixe) = "" Then
                If no_message = False Then MsgBox("No data is present!", MsgBoxStyle.Critical, title)
                Return False
            End If
        End If
        If tipe = 7 Then
            If chk_text_splegal(tixe) = True Then
                Return True
            Else
                If no_message = False Then MsgBox("Only A-Z, a-z, 0-9, (),[], Space or _ accepted.", MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If
        If tipe = 14 Then
            If chk_text_legal(False, False, tixe) = True Then
                Return True
            Else
                If no_message = False Then MsgBox("Only A-Z, a-z, 0-9, - , space or _ accepted.", MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If

        If tipe = 20 Then
            bad_char = chk_text_legal_LAYErr(tixe)
            If bad_char < 0 Then
                Return True
            Else
                ' The bad character code is shown as its character, except code 32, which is shown
                ' as the word SPACE so it is visible.
                tp = Chr(bad_char) : If bad_char = 32 Then tp = "SPACE"
                If no_message = False Then MsgBox("Non standard text and the following characters are not permitted:" & nl & nl & " £  < > / \  : #  ; ? * | = ~ , " & Chr(34) & " ' `" & nl & nl & "Illegal character: " & tp, MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If


        If tipe = 1 Or tipe = 2 Then
            Dim incl_space As Boolean = False
            ' Rule 2 passes True for the first argument of chk_text_legal and rule 1 passes False;
            ' both pass True as the second.
            If tipe = 2 Then incl_space = True
            Dim rez As Boolean = chk_text_legal(incl_space, True, tixe)
            If rez = True Then
                Return True
            Else
                tp = ""
                If incl_space = False Then tp = "space " '<-yes space after.
                If no_message = False Then MsgBox("Only A-Z, a-z, 0-9, " & tp & "or _ accepted.", MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If
        If tipe = 13 Then
            bad_char = chk_text_legal22(True, tixe)
            If bad_char < 0 Then
                Return True
            Else
                If no_message = False Then MsgBox("Non-typical text and the use of  # ~ | ^  Characters are not Permitted." & nl & nl & "Illegal character: " & Chr(bad_char), MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If
        If tipe = 33 Then
            bad_char = chk_text_legal33(False, tixe)
            If bad_char < 0 Then
                Return True
            Else
                If no_message = False Then MsgBox("Non-typical text and the use of #@&$%!^~| 'carraige return'  characters are not permitted." & nl & nl & "Illegal character: " & Chr(bad_char), MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If
        If tipe = 3 Then
            bad_char = chk_text_legal22(False, tixe)
            If bad_char < 0 Then
                Return True
            Else
                If no_message = False Then MsgBox("Non-typical text and the use of  # ~ | ^ 'carraige return'  characters are not permitted." & nl & nl & "Illegal character: " & Chr(bad_char), MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If
        If tipe = 21 Then
            bad_char = chk_text_legal66(tixe)
            If bad_char < 0 Then
                Return True
            Else
                If no_message = False Then MsgBox("Non-typical text and the use of  # ~ | ^ < > 'carraige return'  characters are not permitted." & nl & nl & "Illegal character: " & Chr(bad_char), MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If
        If tipe = 4 Then
            If chk_positive_number_string_is_legal(tixe, False) = True Then
                Return True
            Else
                If no_message = False Then MsgBox("Only 0-9 characters are permitted.", MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If

        If tipe = 5 Then
            If chk_positive_number_string_is_legal(tixe, True) = True Then
                Return True
            Else
                If no_message = False Then MsgBox("Only 0-9 and . characters are permitted.", MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If

        If tipe = 6 Then
            If chk_negnumber_string_is_legal(tixe) = True Then
                Return True
            Else
                If no_message = False Then MsgBox("Only 0-9 and .- characters are permitted.", MsgBoxStyle.Critical, title & " - Illegal characters used.")
            End If
        End If

        Return False
    End Function
    ''' <summary>
    ''' Flags and non-zero or non-empty settings are written only when set, so absent entries
    ''' reload as their defaults.
    ''' </summary>
    ''' <summary>
    ''' Inverse of repack_data_line: the SVD/SVK/SVM/SVX/SVI flags go into the unpack_svr_*
    ''' settings, every other "name#data~" item into unpack_data_name/_data/_count.
    ''' </summary>
    Friend Sub unpack_data_linea(ByVal wik As String)
        ' Every output is reset before the empty-input exit, so a blank line leaves defaults and
        ' no items.
        unpack_data_count = 0
        unpack_svr_disabled = False
        unpack_svr_marked = False
        unpack_svr_mtypa_NOT_FIELDS = 0
        unpack_svr_xyz_NOT_FIELDSs = ""
        unpack_svr_ima_NOT_FIELDS = ""
        If wik Is Nothing OrElse wik = "" Then Exit Sub
        UDL_mik_sta = 0
        Do
            UDL_counta3 = wik.IndexOf("~"c, UDL_mik_sta)
            ' With no further "~", the last item runs to the end of the string.
            If UDL_counta3 < 0 Then UDL_counta3 = wik.Length
            ' Searches for "#" only inside the current item, so a "#" in a later item is never
            ' taken.
            UDL_mik_count = wik.IndexOf("#"c, UDL_mik_sta, UDL_counta3 - UDL_mik_sta)
            ' Items with no "#", or with "#" as their first character (an empty name), are
            ' skipped.
            If UDL_mik_count > UDL_mik_sta Then
                UDL_doing_sv = wik.Substring(UDL_mik_sta, UDL_mik_count - UDL_mik_sta)
                ULS_nik = wik.Substring(UDL_mik_count + 1, UDL_counta3 - UDL_mik_count - 1)
                Select Case UDL_doing_sv
                    ' SVD and SVK are set by their presence alone; the data text after "#" is
                    ' ignored.
                    Case "SVD" : unpack_svr_disabled = True
                    Case "SVK" : unpack_svr_marked = True
                    Case "SVM" : unpack_svr_mtypa_NOT_FIELDS = CShort(Val(ULS_nik))
                    Case "SVX" : unpack_svr_xyz_NOT_FIELDSs = ULS_nik
                    Case "SVI" : unpack_svr_ima_NOT_FIELDS = ULS_nik
                    Case Else
                        ' Called with the current count before each ordinary item is stored.
                        ' Example: "SVD#t~col#5~" sets unpack_svr_disabled and stores one item
                        ' named "col" with data "5".
                        chk_array("unpack", 20, 1, False)
                        unpack_data_name(unpack_data_count) = UDL_doing_sv
                        unpack_data_data(unpack_data_count) = ULS_nik
                        unpack_data_count += 1
                End Select
            End If
            ' Moves past the "~"; the loop ends once this passes the last character.
            UDL_mik_sta = UDL_counta3 + 1
        Loop While UDL_mik_sta < wik.Length
    End Sub

    ''' <summary>
    ''' Writes the five settings first, each only when it differs from the default that
    ''' unpack_data_linea resets it to, then each stored item whose name is not empty.
    ''' </summary>
    Friend Function repack_data_line() As String
        SB_repack_line.Clear()
        ' "t" is only filler after "#", because unpack_data_linea ignores the data for SVD and
        ' SVK.
        If unpack_svr_disabled = True Then SB_repack_line.Append("SVD" & "#" & "t" & "~")
        If unpack_svr_marked = True Then SB_repack_line.Append("SVK" & "#" & "t" & "~")
        If unpack_svr_mtypa_NOT_FIELDS <> 0 Then SB_repack_line.Append("SVM" & "#" & CStr(unpack_svr_mtypa_NOT_FIELDS) & "~")
        If unpack_svr_xyz_NOT_FIELDSs <> "" Then SB_repack_line.Append("SVX" & "#" & unpack_svr_xyz_NOT_FIELDSs & "~")
        If unpack_svr_ima_NOT_FIELDS <> "" Then SB_repack_line.Append("SVI" & "#" & unpack_svr_ima_NOT_FIELDS & "~")
        ' With no items the settings text is returned directly; clean_text is applied only in the
        ' other branch.
        If unpack_data_count = 0 Then
            Return SB_repack_line.ToString
        Else
            For SB_repack_line_count = 0 To unpack_data_count - 1
                If unpack_data_name(SB_repack_line_count) <> "" Then SB_repack_line.Append(unpack_data_name(SB_repack_line_count) & "#" & unpack_data_data(SB_repack_line_count) & "~")
            Next SB_repack_line_count
            Return clean_text(SB_repack_line.ToString)
        End If
    End Function

    ''' <summary>
    ''' Rebuilds the item#name^moda*value~ text that load_field_IuserVARZ reads, in array order.
    ''' </summary>
    Friend Function repack_iuservarz_string() As String
        Dim vuvz As String = ""
        If IuserVARZz_count <> 0 Then
            For godot As Integer = 0 To IuserVARZz_count - 1
                ' Records with an empty name are left out, so they do not come back on the next
                ' load.
                If IuserVARZz_namee(godot) <> "" Then
                    vuvz = vuvz & IuserVARZz_FIELDitem(godot) & "#"
                    vuvz = vuvz & IuserVARZz_namee(godot) & "^"
                    vuvz = vuvz & CStr(IuserVARZz_FIELDmoda(godot)) & "*"
                    vuvz = vuvz & IuserVARZz_FIELDvalue(godot) & "~"
                End If
            Next godot
        End If
        Return vuvz
    End Function
End Module
