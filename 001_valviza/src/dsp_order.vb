''' <summary>
''' Lets the user reorder the display fields in a list box or, in mode 2, pick one entry from it.
''' load_main_lb fills sdo_lb from fields_gridtitle and keeps holda_name aligned with it by index,
''' and the move buttons swap both together. On OK in mode 0, update_disp_order maps each name in
''' holda_name back to its index in fields_namee and moves entries into that order through copy_f1.
''' After closing, the caller reads a_mode_return and a_mode_return_text.
''' </summary>
Friend Class dsp_order
    ''' <summary>
    ''' Field names in the order shown in sdo_lb; sized fields_count + 1, so the last slot is never
    ''' filled.
    ''' </summary>
    Dim holda_name(fields_count) As String
    Friend a_modeeeq As Short = 0
    Friend a_mode_return As Short = -1
    Friend a_mode_return_text As String = ""
    Private Sub load_main_lb()

        ' Only mode 0 fills the list, so in other modes the reset button leaves the list
        ' unchanged.
        If a_modeeeq = 0 Then
            sdo_lb.Items.Clear()
            Dim irj As Integer
            For irj = 0 To fields_count - 1
                sdo_lb.Items.Add(fields_gridtitle(irj))
                holda_name(irj) = fields_namee(irj)
            Next
        End If

    End Sub
    Private Sub dsp_order_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        load_main_lb()

    End Sub
    Private Sub update_disp_order()
        Dim iiu, iuuu As Integer

        Dim ewww As Integer = 0
        ' hold_positn(i) gets the fields_namee index of the name shown at position i; a -1 left
        ' behind means no match.
        Dim hold_positn(fields_count + 1) As Integer
        For iiu = 0 To fields_count - 1
            hold_positn(iiu) = -1
        Next


        Dim mfh As Integer

        ' Called with 2 * fields_count + 2 before the upper slots are used, and with fields_count
        ' + 1 on both exit paths.
        chk_field_arrayyy(fields_count + fields_count + 2, True, fields_count)
        ' Example: fields_namee = A,B,C and holda_name = C,A,B give hold_positn = 2,0,1.
        For iuuu = 0 To fields_count - 1
            For iiu = 0 To fields_count - 1
                If holda_name(iuuu) = fields_namee(iiu) Then
                    hold_positn(ewww) = iiu
                    ewww = ewww + 1
                End If
            Next
        Next


        ' Entries are staged into slots fields_count + 1 to 2 * fields_count, then copied back to
        ' 0 to fields_count - 1, so no lower slot is written while still needed as a source; with
        ' the example, slots 4,5,6 take 2,0,1, then 0,1,2 take 4,5,6.
        For iiu = 0 To fields_count - 1
            ' The error path returns before any lower slot is written.
            If hold_positn(iiu) = -1 Then
                MsgBox("error---d£")
                chk_field_arrayyy(fields_count + 1, True, fields_count)
                Exit Sub
            End If
            mfh = iiu + fields_count + 1
            Call copy_f1(hold_positn(iiu), mfh)
        Next
        For iiu = 0 To fields_count - 1
            mfh = iiu + fields_count + 1
            Call copy_f1(mfh, iiu)
        Next

        Call chk_field_arrayyy(fields_count + 1, True, fields_count)

    End Sub
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If a_modeeeq = 0 Then
            Call update_disp_order()
        End If
        a_mode_return = 1
        If a_modeeeq = 2 Then
            ' With nothing selected, OK keeps the form open.
            If sdo_lb.SelectedIndex >= 0 Then
                a_mode_return = CShort(sdo_lb.SelectedIndex)
                a_mode_return_text = sdo_lb.Items(sdo_lb.SelectedIndex).ToString
            Else
                Exit Sub
            End If

        End If
        Me.Close()
    End Sub

    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mup_but.Click
        If sdo_lb.SelectedIndex < 0 Then
            Exit Sub
        End If
        If sdo_lb.SelectedIndex = 0 Then
            Exit Sub
        End If
        ' Swaps the selected entry with the one above in both sdo_lb and holda_name, then moves
        ' the selection with it.
        Dim l_offset As Integer = sdo_lb.SelectedIndex
        Dim l_disp As String = CStr(sdo_lb.Items(l_offset - 1))
        Dim l_disp_name As String = holda_name(l_offset - 1)
        sdo_lb.Items(l_offset - 1) = sdo_lb.Items(l_offset)
        holda_name(l_offset - 1) = holda_name(l_offset)

        sdo_lb.Items(l_offset) = l_disp
        holda_name(l_offset) = l_disp_name

        sdo_lb.SelectedIndex = l_offset - 1
    End Sub
    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mdn_but.Click
        If sdo_lb.SelectedIndex < 0 Then
            Exit Sub
        End If
        If sdo_lb.SelectedIndex + 1 >= sdo_lb.Items.Count Then
            Exit Sub
        End If
        ' Same swap with the entry below; the guard above stops at the last item.
        Dim l_offset As Integer = sdo_lb.SelectedIndex
        Dim l_disp As String = CStr(sdo_lb.Items(l_offset + 1))
        Dim l_disp_name As String = holda_name(l_offset + 1)

        sdo_lb.Items(l_offset + 1) = sdo_lb.Items(l_offset)
        holda_name(l_offset + 1) = holda_name(l_offset)

        sdo_lb.Items(l_offset) = l_disp
        holda_name(l_offset) = l_disp_name

        sdo_lb.SelectedIndex = l_offset + 1

    End Sub

    Private Sub Button2_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' -1 tells the caller the dialog was cancelled, and update_disp_order is not run.
        a_mode_return = -1
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles res_but.Click
        Call load_main_lb()

    End Sub

    Private Sub Label10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles help_laba.Click
        helpme("order_form")
    End Sub

    Private Sub sall_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim x As Integer
        For x = 0 To sdo_lb.Items.Count - 1
            Call sdo_lb.SetSelected(x, True)
        Next

    End Sub

End Class
