Partial Friend Class dxf_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Removes inline formatting from a text value one character at a time, using flags to track a
    ''' pending backslash code, a skipped run up to ';', and one or two pending '%' characters. For
    ''' example, "{\fArial;Hello\PWorld}" gives "Hello", nl, "World".
    ''' </summary>
    Private Function strip_mtext(ByVal muj As String) As String
        Dim wk As String = ""
        Dim index As Integer

        ' Empty input returns at once, so the trimming at the end only ever sees non-empty text.
        If muj = "" Then Return ""
        Dim last_slash As Boolean = False
        Dim last_F As Boolean = False
        Dim last_percent As Boolean = False
        Dim last_second_percent As Boolean = False
        Dim ch As String

        For index = 1 To Len(muj)
            ch = Mid(muj, index, 1)

            ' A third character after "%%" is replaced by one character; any letter other than c,
            ' d, p or '%' is dropped together with the "%%".
            If last_percent And last_second_percent Then
                If ch = "c" Then wk = wk + Chr(&HD8)
                If ch = "d" Then wk = wk + Chr(&HB0)
                If ch = "p" Then wk = wk + Chr(&HB1)
                If ch = "%" Then wk = wk + "%"
                last_percent = False
                last_second_percent = False
            Else
                ' Every character up to and including the next ';' is discarded, including '%',
                ' '{' and backslashes.
                If last_F Then
                    If ch = ";" Then
                        last_slash = False
                        last_F = False
                        last_percent = False
                        last_second_percent = False
                    End If
                Else
                    ' The character after a backslash is never copied: P becomes nl, ~ becomes a
                    ' space, and the codes that take an argument switch to skipping up to ';'.
                    If last_slash Then
                        If ch = "L" Or ch = "l" Then
                            last_slash = False
                        End If
                        If ch = "O" Or ch = "o" Then
                            last_slash = False
                        End If
                        If ch = "P" Then
                            wk = wk + nl
                            last_slash = False
                        End If
                        If ch = "F" Or ch = "f" Then
                            last_F = True
                            last_slash = False
                        End If
                        If ch = "~" Then
                            wk = wk + " "
                            last_slash = False
                        End If
                        If ch = "Q" Then
                            last_slash = False
                            last_F = True
                        End If
                        If ch = "H" Then
                            last_slash = False
                            last_F = True
                        End If
                        If ch = "W" Then
                            last_slash = False
                            last_F = True
                        End If
                        If ch = "A" Then
                            last_slash = False
                            last_F = True
                        End If
                        If ch = "C" Then
                            last_slash = False
                            last_F = True
                        End If
                        If ch = "T" Or ch = "p" Then
                            last_slash = False
                            last_F = True
                        End If
                        ' Any other character after a backslash, a second backslash included, is
                        ' dropped here.
                        last_slash = False

                    Else
                        If ch = "%" Then
                            If last_percent Then
                                last_second_percent = True
                            Else
                                last_percent = True
                            End If
                        Else
                            ' A lone '%' followed by anything else is written out as a literal '%'
                            ' before the current character is handled.
                            If last_percent Then
                                wk = wk + "%"
                                last_percent = False
                            End If
                            ' Braces are dropped, and they also clear any pending '%' state.
                            If ch = "}" Then
                                last_percent = False
                                last_second_percent = False
                            Else
                                If ch = "{" Then
                                    last_percent = False
                                    last_second_percent = False
                                Else
                                    If ch = "\" Then
                                        last_slash = True
                                        last_percent = False
                                        last_second_percent = False
                                    Else
                                        wk = wk + ch
                                    End If
                                End If
                            End If
                        End If
                    End If

                End If
            End If

        Next index
        ' A trailing single '%' is kept, but a trailing "%%" with nothing after it is dropped.
        If last_percent And Not last_second_percent Then wk = wk + "%"

        ' When something was stripped and the result is longer than one character, one leading ';'
        ' is removed, so ";" on its own survives.
        If muj <> wk Then
            If Len(wk) > 1 Then
                If Mid(wk, 1, 1) = ";" Then wk = Mid(wk, 2)
            End If
        End If

        Return wk

    End Function

    ''' <summary>
    ''' Scans the stored group-code pairs for 210, 220 and 230, parsed with Val, and classifies the
    ''' vector. It returns 0 when none are present or when they are exactly (0, 0, 1), and 1 for (0,
    ''' 0, -1). Any other value, or only some of the three codes, gives -1.
    ''' </summary>
    Private Function chk_210_220_230_codes() As Short
        Dim code_210_x, code_210_y, code_210_z As Single
        Dim x, y, z As Boolean

        ' When doing_count is zero it returns the default Short value 0 without scanning.
        If doing_count = 0 Then Exit Function

        code_210_x = 0
        code_210_y = 0
        code_210_z = 0
        x = False
        y = False
        z = False
        ' The shared field doing_count is reused as the loop counter, so after the call it equals
        ' doing_codes_count. When a code appears more than once, its last occurrence wins.
        For doing_count = 0 To doing_codes_count - 1
            If doing_codes(0, doing_count) = 210 Then
                code_210_x = Val(doing_codes(1, doing_count))
                x = True
            End If
            If doing_codes(0, doing_count) = 220 Then
                code_210_y = Val(doing_codes(1, doing_count))
                y = True
            End If
            If doing_codes(0, doing_count) = 230 Then
                code_210_z = Val(doing_codes(1, doing_count))
                z = True
            End If
        Next doing_count
        chk_210_220_230_codes = -1
        ' For example, only 230 = -1 present gives -1, because the (0, 0, -1) check needs all
        ' three codes.
        If Not x And Not y And Not z Then
            chk_210_220_230_codes = 0
            Exit Function
        End If
        If x And y And z Then
            If code_210_x = 0 And code_210_y = 0 And code_210_z = 1 Then chk_210_220_230_codes = 0
            If code_210_x = 0 And code_210_y = 0 And code_210_z = -1 Then chk_210_220_230_codes = 1
        End If

    End Function

End Class
