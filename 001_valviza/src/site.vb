''' <summary>
''' Shows and edits a list of site fields held in shared parallel arrays (naza_typa, naza_tit,
''' naza_utextt, naza_dd, naza_sorted, counted by naza_count, with current_naza as the selected
''' row). Each row is drawn as a panel in flp, and the type code picks how it is shown and edited:
''' 300 date, 102 text, 130 single pick from a popup menu, 103 comma-separated multi-pick list, and
''' 120 a field edited through the AXIOMM dialog. On load the arrays are copied into the Cnaza_*
''' snapshot. If naza_changes is still set when the form closes and the prompt is confirmed, the
''' snapshot is written back, so only Button1 closes keeping edits. Rows can be added, copied,
''' moved, deleted, cleared, exported to the clipboard and saved to or loaded from .sff files.
''' </summary>
Public Class site
    ''' <summary>
    ''' Re-entry guard for disp_rowz, which runs again from Resize and from event handlers while the
    ''' panels are being rebuilt.
    ''' </summary>
    Dim doing_dizp As Boolean = False
    ''' <summary>
    ''' Scratch date built by get_true_text when a type-300 value is formatted for display.
    ''' </summary>
    Private datti As Date
    ''' <summary>
    ''' Re-entry guard for aec_object_click, because both Click and DoubleClick on the same label
    ''' are wired to it.
    ''' </summary>
    Dim doing_aec_click As Boolean = False
    ''' <summary>
    ''' The Cnaza_* arrays hold the snapshot taken in site_Load; site_FormClosing copies them back
    ''' over the live arrays to discard edits.
    ''' </summary>
    Dim Cnaza_count As Integer = 0
    Dim Cnaza_typa(0) As Short
    Dim Cnaza_sorted(0) As Boolean
    Dim Cnaza_utextt(0) As String
    Dim Cnaza_dd(0) As String
    Dim Cnaza_tit(0) As String
    ''' <summary>
    ''' Set by every edit that alters the live arrays; when true on closing, the prompt decides
    ''' whether the snapshot is restored.
    ''' </summary>
    Dim naza_changes As Boolean = False

    Private Sub setup()
        ' Resets the list before appending the nine default rows, so any existing rows are
        ' replaced rather than kept.
        naza_count = 0
        current_naza = -1
        ' chk_array is called before every write at index naza_count throughout this form, ahead
        ' of the increment that appends the row.
        chk_array("site", 1, 1, False)

        ' Type 300 rows keep their value as six comma-separated parts, which get_true_text turns
        ' into a date.
        naza_typa(naza_count) = 300
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = "Date of Survey:"
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = ""
        naza_count += 1

        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 102
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = "Job No:"
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = ""
        naza_count += 1

        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 102
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = "Surveyors Name:"
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = ""
        naza_count += 1

        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 102
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = "Site Name/Address:"
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = ""
        naza_count += 1

        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 130
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = "Site Type:"
        naza_utextt(naza_count) = ""
        ' Choice lists for type-130 rows are "~"-separated with a trailing "~";
        ' unpack_combo_line_squiggleTERMy splits them when the popup is built.
        naza_dd(naza_count) = "Urban~Rural~Brown Field~Residential~"
        naza_count += 1

        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 130
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = "Topography:"
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = "Level~Sloping~Steep Slope~Derelict~"
        naza_count += 1

        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 130
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = "Precipitation:"
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = "Dry~Light Rain~Moderate Rain~Heavy Rain~Snow~"
        naza_count += 1

        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 130
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = "Wind:"
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = "None~Light Wind~Moderate Wind~Strong Wind~"
        naza_count += 1

        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 102
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = "Notes:"
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = ""
        naza_count += 1


    End Sub
    ''' <summary>
    ''' Rebuilds every row panel from the arrays. It disposes the old controls first and scrolls the
    ''' selected row into view afterwards. It does nothing while the window is minimized.
    ''' </summary>
    Private Sub disp_rowz()
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub
        If doing_dizp Then Exit Sub
        doing_dizp = True
        ' Controls are disposed one at a time from index 0 because disposing a child also removes
        ' it from flp.Controls, so the count drops each pass.
        Do While flp.Controls.Count > 0
            flp.Controls(0).Dispose()
        Loop
        flp.Controls.Clear()
        ' With no rows, the selection is cleared and the guard is released before leaving;
        ' otherwise a later call would be blocked.
        If naza_count <= 0 Then
            current_naza = -1
            doing_dizp = False
            Exit Sub
        End If
        ' Clamps a selection past the end, as happens after rows are removed, to the last row.
        If current_naza >= naza_count - 1 Then current_naza = naza_count - 1

        Dim j As Integer
        For j = 0 To naza_count - 1
            add_a_zentre(j)
        Next
        If current_naza >= 0 Then
            ' Panels are looked up by name, built as the row index followed by "P", the same key
            ' add_a_zentre assigns.
            Dim ap1 As Panel = flp.Controls(current_naza & "P")
            flp.ScrollControlIntoView(ap1)
        End If

        doing_dizp = False


    End Sub

    ''' <summary>
    ''' Builds one row as a panel named indexP. It holds a 150-pixel title label named indexA on the
    ''' left and a value label named indexB that fills the rest. Both labels route clicks to
    ''' aec_object_click, which recovers the index from the name.
    ''' </summary>
    Sub add_a_zentre(ByVal indax As Integer)
        Dim anny As String = ""
        Dim bp As New Panel
        bp.Name = indax & "P"
        bp.Width = flp.Width - 20
        bp.Padding = New Padding(1)
        bp.Margin = New Padding(0)
        bp.Height = 25
        ' The value label shows the formatted text from get_true_text, not the raw stored value.
        anny = get_true_text(naza_typa(indax), naza_utextt(indax))
        Dim bnn As New Label
        bnn.Font = pb_txt12
        Dim glarenn As Integer
        Dim mds As SizeF
        Using grafx As Graphics = Me.CreateGraphics()
            ' The text is measured at the width left after the 150-pixel title column, so wrapped
            ' lines are counted in the height.
            mds = grafx.MeasureString(anny, pb_txt12, bp.Width - 150)
            glarenn = Math.Ceiling(mds.Height)
        End Using
        ' Height rule: a measured height under 25 keeps the panel at 25. Otherwise the panel is
        ' the text height plus 20. For example, 48.3 rounds up to 49 and gives a panel of 69.
        If glarenn < 25 Then
            bp.Height = 25
        Else

            ' Text taller than 160 at the larger font is remeasured with pb_txt10 and capped at
            ' 160. For example, 200 shrinking to 170 is capped to 160, so the panel is 180 high
            ' and AutoEllipsis trims the rest.
            If glarenn > 160 Then
                Using grafx As Graphics = Me.CreateGraphics()
                    mds = grafx.MeasureString(anny, pb_txt10, bp.Width - 150)
                    glarenn = Math.Ceiling(mds.Height)
                End Using
                bnn.Font = pb_txt10
                If glarenn > 160 Then glarenn = 160
            End If
            bp.Height = glarenn + 20
        End If
        bp.BackColor = Color.LightGray
        Dim bcc As New Label
        bcc.Name = indax & "A"
        bcc.Width = 150
        bcc.Dock = DockStyle.Left
        bcc.Height = bp.Height
        bcc.Left = 0
        bcc.Top = 0
        bcc.TextAlign = ContentAlignment.MiddleRight
        bcc.BackColor = Color.Gainsboro
        bcc.Text = naza_tit(indax)
        bcc.Font = pb_txt10
        AddHandler bcc.Click, AddressOf aec_object_click
        bp.Controls.Add(bcc)


        bnn.Name = indax & "B"
        bnn.Width = 350
        bnn.Dock = DockStyle.Fill
        bnn.AutoEllipsis = True
        bnn.Height = bp.Height
        bnn.Left = 300
        bnn.Top = 0
        bnn.BackColor = Color.WhiteSmoke
        ' The selected row's value label is tinted Lavender; clr_all_labs and aec_object_click
        ' rely on this colour scheme.
        If current_naza = indax Then bnn.BackColor = Color.Lavender
        bnn.Text = anny
        bnn.TextAlign = ContentAlignment.MiddleLeft
        AddHandler bnn.Click, AddressOf aec_object_click
        AddHandler bnn.DoubleClick, AddressOf aec_object_click
        bp.Controls.Add(bnn)
        ' Bringing the Fill-docked label to the front makes WinForms lay it out after the
        ' left-docked title, so it takes only the remaining width.
        bp.Controls(bnn.Name).BringToFront()
        flp.Controls.Add(bp)


    End Sub
    ''' <summary>
    ''' Resets every row's title and value labels to their unselected colours. It expects flp to
    ''' hold a panel for each index from 0 to naza_count - 1.
    ''' </summary>
    Private Sub clr_all_labs()
        If naza_count <= 0 Then Exit Sub
        Dim j As Integer
        For j = 0 To naza_count - 1
            Dim bt As Panel = flp.Controls(j & "P")
            Dim lcc As Label = bt.Controls(j & "A")
            lcc.BackColor = Color.Gainsboro
            Dim lnn As Label = bt.Controls(j & "B")
            lnn.BackColor = Color.WhiteSmoke

        Next

    End Sub
    ''' <summary>
    ''' The first click on a row only selects it. A second click on the already-selected row opens
    ''' the editor that matches the row's type. Val reads the leading digits of the sender's name,
    ''' so "3A" and "3B" both give row 3.
    ''' </summary>
    Private Sub aec_object_click(sender As Object, e As EventArgs)
        If doing_aec_click Then Exit Sub
        doing_aec_click = True
        Dim ind As Integer = Val(sender.Name)
        Dim t_old As Integer = current_naza
        current_naza = ind
        If current_naza >= naza_count Then current_naza = naza_count - 1
        Dim bt As Panel = flp.Controls(ind & "P")
        Dim ln As Label = bt.Controls(ind & "B")
        ' A change of selection just recolours the labels in place and returns, without rebuilding
        ' the panels.
        If t_old <> current_naza Then
            clr_all_labs()
            ln.BackColor = Color.Lavender
            doing_aec_click = False
            Exit Sub
        End If
        If naza_typa(current_naza) = 102 Then
            ' Stored text uses "^" as its line marker; it is converted for the editor here and
            ' converted back once the edit is accepted.
            tp = conv_woop_into_1310(naza_utextt(current_naza), "^")

            Dim stk As String = edit_a_stringy(False, -1, tp, "Enter Text", 13, True, True)
            ' edit_a_stringy signals cancel with the literal "<#<cancel>#>", which leaves the
            ' value untouched.
            If stk <> "<#<cancel>#>" Then
                stk = Trim(conv_1310_into_woop(stk, "^"))
                ' Trailing "^" markers are stripped one at a time, and a lone "^" becomes empty.
                ' For example, "a^b^^" becomes "a^b".
                Do
                    If stk = "^" Then stk = ""
                    If stk = "" Then Exit Do
                    If Mid(stk, Len(stk), 1) <> "^" Then Exit Do
                    stk = Mid(stk, 1, Len(stk) - 1)
                Loop

                naza_utextt(current_naza) = stk
                naza_changes = True
            End If
        End If

        ' Single-pick rows fill axon_strip with the unpacked choices and show it near the cursor.
        ' The pick is stored later by axon_strip_ItemClicked, so this branch exits without
        ' redrawing.
        If naza_typa(current_naza) = 130 Then
            axon_strip.Items.Clear()

            unpack_combo_line_squiggleTERMy(naza_dd(current_naza))
            If unpack_combo_count <> 0 Then
                Dim j As Integer
                For j = 0 To unpack_combo_count - 1
                    axon_strip.Items.Add(unpack_combo_data(j))
                Next
            End If

            doing_aec_click = False
            axon_strip.Show(Cursor.Position.X - 20, Cursor.Position.Y - 5)
            doing_aec_click = False
            Exit Sub

        End If

        ' Multi-pick rows pass their comma-separated value to AXIOMM as a list of trimmed,
        ' non-empty items. A single item also goes into the text box. naza_sorted controls the
        ' dialog's sort panel and combo sorting.
        If naza_typa(current_naza) = 103 Then
            tp = naza_utextt(current_naza)
            jolak = tp
            AXIOMM.new_kode = 103
            AXIOMM.idf_index = -4
            AXIOMM.axiom_return_status = -1
            AXIOMM.eli_lb.Items.Clear()
            AXIOMM.aztb.Text = ""
            unpack_list_stringss(tp, ",")
            If unpack_listval_countt <> 0 Then
                Dim j As Integer
                For j = 0 To unpack_listval_countt - 1
                    If Trim(unpack_listval(j)) <> "" Then
                        AXIOMM.eli_lb.Items.Add(Trim(unpack_listval(j)))
                    End If
                Next
            End If
            If unpack_listval_countt = 1 Then AXIOMM.aztb.Text = Trim(unpack_listval(0))
            AXIOMM.az_pana.Visible = naza_sorted(current_naza)
            AXIOMM.eli_cb.Sorted = naza_sorted(current_naza)
            AXIOMM.ShowDialog()
            ' A non-negative axiom_return_status means the dialog was accepted. The list is joined
            ' back with commas and stored only if it differs from the value before editing, held
            ' in jolak.
            If AXIOMM.axiom_return_status >= 0 Then
                tp = ""
                If AXIOMM.eli_lb.Items.Count <> 0 Then
                    Dim j As Integer
                    For j = 0 To AXIOMM.eli_lb.Items.Count - 1
                        If Trim(AXIOMM.eli_lb.Items(j)) <> "" Then
                            If j <> 0 Then tp = tp & ","
                            tp = tp & Trim(AXIOMM.eli_lb.Items(j))
                        End If
                    Next
                End If
                If tp <> jolak Then
                    naza_utextt(current_naza) = tp
                    naza_changes = True
                End If
            End If
        End If


        ' Date rows pass the stored value in and out through AXIOMM.ret_texti(0); a changed result
        ' is stored only when the dialog is accepted.
        If naza_typa(current_naza) = 300 Then

            AXIOMM.new_kode = 300
            AXIOMM.axiom_return_status = -1
            AXIOMM.idf_index = -2
            AXIOMM.ret_texti(0) = naza_utextt(current_naza)
            jolak = AXIOMM.ret_texti(0)
            AXIOMM.ShowDialog()

            If AXIOMM.axiom_return_status >= 0 Then
                If AXIOMM.ret_texti(0) <> jolak Then
                    naza_utextt(current_naza) = AXIOMM.ret_texti(0)
                    naza_changes = True
                End If
            End If
        End If

        ' Type-120 rows load the stored value and the field definition from naza_dd into the
        ' dialog. On accept, the value is rebuilt by return_cb_fieldy_as_textline_for_sitefield
        ' and always marked as changed.
        If naza_typa(current_naza) = 120 Then
            axom_strip_field_index = -1
            AXIOMM.new_kode = 120
            AXIOMM.allow_text_with_number_on_exit = False
            AXIOMM.currline = naza_utextt(current_naza)
            loadup_cb_fieldyy(True, -1, AXIOMM.currline, naza_dd(current_naza))
            AXIOMM.Text = ""
            AXIOMM.idf_index = -3
            AXIOMM.axiom_return_status = -1
            AXIOMM.ShowDialog()
            If AXIOMM.axiom_return_status >= 0 Then
                naza_utextt(current_naza) = return_cb_fieldy_as_textline_for_sitefield()
                naza_changes = True
            End If
        End If

        ' Rebuilds all rows so the new value and its panel height are shown.
        disp_rowz()
        doing_aec_click = False

    End Sub

    ''' <summary>
    ''' Takes the snapshot first, then fills defaults if the list is empty. A form opened on an
    ''' empty list therefore snapshots zero rows, and discarding on close returns the list to empty.
    ''' </summary>
    Private Sub site_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Cnaza_count = naza_count
        ' ReDim n gives n + 1 elements, so even an empty snapshot has a valid slot 0.
        ReDim Cnaza_typa(Cnaza_count)
        ReDim Cnaza_sorted(Cnaza_count)
        ReDim Cnaza_utextt(Cnaza_count)
        ReDim Cnaza_dd(Cnaza_count)
        ReDim Cnaza_tit(Cnaza_count)
        If Cnaza_count <> 0 Then
            Dim j As Integer
            For j = 0 To Cnaza_count - 1
                Cnaza_typa(j) = naza_typa(j)
                Cnaza_utextt(j) = naza_utextt(j)
                Cnaza_dd(j) = naza_dd(j)
                Cnaza_tit(j) = naza_tit(j)
                Cnaza_sorted(j) = naza_sorted(j)
            Next
        End If

        ' Cleared before setup runs, so loading the defaults alone does not count as a change.
        naza_changes = False
        If naza_count = 0 Then setup()
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Clearing naza_changes before closing makes site_FormClosing skip the restore, so the edits
    ''' are kept.
    ''' </summary>
    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        naza_changes = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores the clicked choice's text as the value of the row that was selected when the popup
    ''' opened.
    ''' </summary>
    Private Sub axon_strip_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles axon_strip.ItemClicked
        naza_utextt(current_naza) = e.ClickedItem.Text
        naza_changes = True
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Edits the selected row's definition rather than its value. Type 120 opens the field editor,
    ''' 130 and 103 open the choice-list editor, and 102 and 300 prompt for a new title.
    ''' </summary>
    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        If current_naza < 0 Then Exit Sub
        If naza_typa(current_naza) = 120 Then
            edit_cbstak(current_naza)
            disp_rowz()
            Exit Sub
        End If
        If naza_typa(current_naza) = 130 Or naza_typa(current_naza) = 103 Then
            edit_dd(current_naza)
            disp_rowz()
            Exit Sub
        End If
        If naza_typa(current_naza) = 102 Then
            Dim stk As String = edit_a_stringy(False, -1, naza_tit(current_naza), "Enter Text Field Title", 3, True, False)
            If stk = "<#<cancel>#>" Then Exit Sub
            naza_tit(current_naza) = stk
            disp_rowz()
            naza_changes = True
            Exit Sub
        End If
        If naza_typa(current_naza) = 300 Then
            Dim stk As String = edit_a_stringy(False, -1, naza_tit(current_naza), "Enter Date Title", 3, True, False)
            If stk = "<#<cancel>#>" Then Exit Sub
            naza_tit(current_naza) = stk
            disp_rowz()
            naza_changes = True
            Exit Sub
        End If
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Copies only the rows whose formatted value is non-empty; an export that produces no text
    ''' leaves the clipboard alone.
    ''' </summary>
    Private Sub ToolStripMenuItem27_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem27.Click
        If naza_count <= 0 Then Exit Sub
        Dim txty As String = setup_export_text(True)
        If txty = "" Then Exit Sub
        set_clipboard_text(txty, True, "")
    End Sub

    Private Sub Label12_Click(sender As Object, e As EventArgs) Handles Label12.Click
        cms_more.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs)
    End Sub

    ''' <summary>
    ''' Only the count and selection are reset; the array contents stay in place until later rows
    ''' overwrite them.
    ''' </summary>
    Private Sub ToolStripMenuItem29_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem29.Click
        If naza_count <= 0 Then Exit Sub
        If do_yesno_box("delete_all", "") = False Then Exit Sub
        naza_count = 0
        current_naza = -1
        naza_changes = True
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Blanks every row's value while keeping titles, types and choice lists.
    ''' </summary>
    Private Sub ToolStripMenuItem28_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem28.Click
        If naza_count <= 0 Then Exit Sub
        If do_yesno_box("operation", "") = False Then Exit Sub
        Dim j As Integer
        For j = 0 To naza_count - 1
            naza_utextt(j) = ""
        Next
        naza_changes = True
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Moves the selected row up one place by swapping all five arrays with the row above, then
    ''' follows it with the selection. Row 0 cannot move up.
    ''' </summary>
    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        If current_naza < 0 Then Exit Sub
        If current_naza = 0 Then Exit Sub
        ' tp is a shared string scratch used for each string swap.
        tp = naza_utextt(current_naza)
        naza_utextt(current_naza) = naza_utextt(current_naza - 1)
        naza_utextt(current_naza - 1) = tp

        tp = naza_tit(current_naza)
        naza_tit(current_naza) = naza_tit(current_naza - 1)
        naza_tit(current_naza - 1) = tp

        tp = naza_dd(current_naza)
        naza_dd(current_naza) = naza_dd(current_naza - 1)
        naza_dd(current_naza - 1) = tp

        Dim tix As Short
        tix = naza_typa(current_naza)
        naza_typa(current_naza) = naza_typa(current_naza - 1)
        naza_typa(current_naza - 1) = tix

        ' tix is a Short that also carries the Boolean sorted flag: True converts to -1 and back
        ' to True, False to 0 and back to False.
        tix = naza_sorted(current_naza)
        naza_sorted(current_naza) = naza_sorted(current_naza - 1)
        naza_sorted(current_naza - 1) = tix
        current_naza -= 1
        naza_changes = True
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Moves the selected row down one place by swapping with the row below. The last row cannot
    ''' move down.
    ''' </summary>
    Private Sub Button4_Click_1(sender As Object, e As EventArgs) Handles Button4.Click
        If current_naza < 0 Then Exit Sub
        If current_naza >= naza_count - 1 Then Exit Sub
        tp = naza_utextt(current_naza)
        naza_utextt(current_naza) = naza_utextt(current_naza + 1)
        naza_utextt(current_naza + 1) = tp

        tp = naza_tit(current_naza)
        naza_tit(current_naza) = naza_tit(current_naza + 1)
        naza_tit(current_naza + 1) = tp

        tp = naza_dd(current_naza)
        naza_dd(current_naza) = naza_dd(current_naza + 1)
        naza_dd(current_naza + 1) = tp

        Dim tix As Short
        tix = naza_typa(current_naza)
        naza_typa(current_naza) = naza_typa(current_naza + 1)
        naza_typa(current_naza + 1) = tix

        tix = naza_sorted(current_naza)
        naza_sorted(current_naza) = naza_sorted(current_naza + 1)
        naza_sorted(current_naza + 1) = tix
        naza_changes = True
        current_naza += 1
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Replaces all rows with the nine defaults, asking first only when rows exist.
    ''' </summary>
    Private Sub LoadDefaultFieldsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadDefaultFieldsToolStripMenuItem.Click
        If naza_count > 0 Then
            If do_yesno_box("operation", "") = False Then Exit Sub
        End If
        setup()
        naza_changes = True
        disp_rowz()
    End Sub

    Private Sub ToolStripMenuItem26_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem26.Click
        If naza_count <= 0 Then Exit Sub
        Dim txty As String = setup_export_text(False)
        If txty = "" Then Exit Sub
        set_clipboard_text(txty, True, "")

    End Sub
    ''' <summary>
    ''' Builds tab-separated "title, tab, formatted value" lines ending with nl. When ifdataexists
    ''' is True, rows whose formatted value is empty are skipped. With no rows the result is empty.
    ''' </summary>
    Private Function setup_export_text(ifdataexists As Boolean) As String
        setup_export_text = ""
        Dim j As Integer
        For j = 0 To naza_count - 1
            tp = get_true_text(naza_typa(j), naza_utextt(j))
            If Not ifdataexists Then
                setup_export_text = setup_export_text & naza_tit(j) & vbTab & tp
                setup_export_text = setup_export_text & nl
            Else
                If tp <> "" Then
                    setup_export_text = setup_export_text & naza_tit(j) & vbTab & tp
                    setup_export_text = setup_export_text & nl
                End If

            End If

        Next
        Return setup_export_text

    End Function

    ''' <summary>
    ''' Turns a stored value into display text by type code. Date values need exactly six comma
    ''' parts, read in reverse as seconds, minutes, hours, day, month and year. Any other count
    ''' falls through and returns the raw string.
    ''' </summary>
    Private Function get_true_text(kod As Short, ji As String) As String
        If kod = 300 Then
            unpack_list_stringss(ji, ",")
            If unpack_listval_countt = 6 Then
                datti = New Date(Val(unpack_listval(5)), Val(unpack_listval(4)), Val(unpack_listval(3)), Val(unpack_listval(2)), Val(unpack_listval(1)), Val(unpack_listval(0)))
                Return datti.ToString
            End If
        End If
        ' Type 120 is shown through get_cb_title_stringg, and type 102 has its "^" markers
        ' converted by conv_woop_into_1310.
        If kod = 120 Then Return get_cb_title_stringg(ji)
        If kod = 102 Then Return conv_woop_into_1310(ji, "^")
        ' Multi-pick values get a space after each comma and a closing full stop. For example,
        ' "a,b" becomes "a, b.", and an empty value stays empty.
        If kod = 103 Then
            ji = ji.Replace(",", ", ")
            If ji <> "" Then ji = ji & "."
            Return ji
        End If
        Return ji
    End Function
    ''' <summary>
    ''' Opens the choice-list editor for row indy. The editor signals acceptance by setting
    ''' edit_control_returnn, and nothing is written unless it is True. On accept the row becomes
    ''' 103 if multiple is chosen, otherwise 130 with sorted forced off.
    ''' </summary>
    Private Sub edit_dd(ByVal indy As Integer)
        Dim ecs As New edit_combo_form
        edit_control_returnn = False
        ecs.tb_tb.Text = ""
        ecs.etb_tb.Text = ""

        ecs.id_tb.Text = ""
        ecs.as_cb.Checked = naza_sorted(indy)
        ecs.doing_sitefield_screen = True
        ecs.dpf_tb.Text = naza_tit(indy)
        ecs.simple_dd_list_rb.Checked = True
        If naza_typa(indy) = 103 Then ecs.multiple_dd_list_rb.Checked = True
        ecs.cop_cb.Checked = False

        ' The stored "~" list is unpacked before load_listboxx fills the editor's list box, and it
        ' is rejoined with "~" by unload_listbox on accept.
        unpack_combo_line_squiggleTERMy(naza_dd(indy))


        load_listboxx(ecs.ec_lb)

        edit_control_returnn = False
        ecs.ShowDialog()
        If edit_control_returnn = False Then Exit Sub
        Dim stk As String = unload_listbox(ecs.ec_lb, "~")
        naza_dd(indy) = stk
        naza_tit(indy) = ecs.dpf_tb.Text
        naza_sorted(indy) = ecs.as_cb.Checked
        naza_typa(indy) = 130
        If ecs.multiple_dd_list_rb.Checked Then
            naza_typa(indy) = 103
        Else
            naza_sorted(indy) = False
        End If
        naza_changes = True

    End Sub
    ''' <summary>
    ''' Opens the field editor for a type-120 row. The definition in naza_dd is unpacked before the
    ''' dialog and repacked from packup_cb_field_datastring only if edit_control_returnn comes back
    ''' True.
    ''' </summary>
    Private Sub edit_cbstak(ByVal indy As Integer)

        Dim ecs As New cb_mod_form
        edit_control_returnn = False
        ecs.tb_tb.Text = ""
        ecs.etb_tb.Text = naza_tit(indy)

        ecs.id_tb.Text = ""
        ecs.doing_sitefield_screen = True
        unpack_cb_field_datastring(naza_dd(indy))

        edit_control_returnn = False
        ecs.ShowDialog()
        If edit_control_returnn = False Then Exit Sub
        naza_dd(indy) = packup_cb_field_datastring()
        naza_tit(indy) = ecs.etb_tb.Text
        naza_changes = True

    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub flp_Paint(sender As Object, e As PaintEventArgs) Handles flp.Paint

    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        add_cms.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    ''' <summary>
    ''' Appends a blank type-120 row, selects it and opens the field editor. If the editor is
    ''' cancelled, the count is rolled back so the row disappears.
    ''' </summary>
    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        chk_array("site", 1, 1, False)
        ' The new row is written at index naza_count and only becomes part of the list after the
        ' increment below.
        naza_typa(naza_count) = 120
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = ""
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = ""
        naza_count += 1
        current_naza = naza_count - 1
        ' The panel is added before the dialog opens; disp_rowz rebuilds everything afterwards
        ' either way.
        add_a_zentre(naza_count - 1)
        edit_cbstak(current_naza)
        If edit_control_returnn = False Then
            naza_count -= 1
            current_naza = -1
        End If
        naza_changes = True
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Appends a single-pick row, starting with sorted on, and opens the choice-list editor.
    ''' Cancelling rolls the row back.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 130
        naza_sorted(naza_count) = True
        naza_tit(naza_count) = ""
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = ""
        naza_count += 1
        current_naza = naza_count - 1
        add_a_zentre(naza_count - 1)
        edit_dd(current_naza)
        If edit_control_returnn = False Then
            naza_count -= 1
            current_naza = -1
        End If
        naza_changes = True
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Appends a text row and prompts for its title; cancelling removes the row again and clears
    ''' the selection.
    ''' </summary>
    Private Sub ToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem1.Click
        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 102
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = ""
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = ""
        naza_count += 1
        current_naza = naza_count - 1
        add_a_zentre(naza_count - 1)
        Dim stk As String = edit_a_stringy(False, -1, naza_tit(current_naza), "Enter Text Field Title", 1, True, False)
        If stk = "<#<cancel>#>" Then
            current_naza = -1
            naza_count -= 1
            disp_rowz()
            Exit Sub
        End If
        naza_changes = True
        naza_tit(current_naza) = stk
        disp_rowz()
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Appends a date row and prompts for its title; cancelling removes the row again and clears
    ''' the selection.
    ''' </summary>
    Private Sub ToolStripMenuItem5_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click
        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = 300
        naza_sorted(naza_count) = False
        naza_tit(naza_count) = ""
        naza_utextt(naza_count) = ""
        naza_dd(naza_count) = ""
        naza_count += 1
        current_naza = naza_count - 1
        add_a_zentre(naza_count - 1)
        Dim stk As String = edit_a_stringy(False, -1, naza_tit(current_naza), "Enter Date Title", 1, True, False)
        If stk = "<#<cancel>#>" Then
            current_naza = -1
            naza_count -= 1
            disp_rowz()
            Exit Sub
        End If
        naza_changes = True
        naza_tit(current_naza) = stk
        disp_rowz()
    End Sub

    Private Sub site_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd

    End Sub

    ''' <summary>
    ''' Each resize rebuilds the rows so panel widths and wrapped heights follow flp's new width.
    ''' </summary>
    Private Sub site_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        disp_rowz()
    End Sub

    Private Sub axon_strip_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles axon_strip.Opening

    End Sub

    Private Sub axon_strip_MouseWheel(sender As Object, e As MouseEventArgs) Handles axon_strip.MouseWheel

    End Sub

    ''' <summary>
    ''' Appends a copy of the selected row, including its value and choice list, and selects the
    ''' copy.
    ''' </summary>
    Private Sub CopySelectedAndAddToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopySelectedAndAddToolStripMenuItem.Click
        If current_naza < 0 Then Exit Sub
        chk_array("site", 1, 1, False)
        naza_typa(naza_count) = naza_typa(current_naza)
        naza_sorted(naza_count) = naza_sorted(current_naza)
        naza_tit(naza_count) = naza_tit(current_naza)
        naza_utextt(naza_count) = naza_utextt(current_naza)
        naza_dd(naza_count) = naza_dd(current_naza)
        naza_count += 1
        current_naza = naza_count - 1
        naza_changes = True
        disp_rowz()
    End Sub

    ''' <summary>
    ''' Removes the selected row by marking its type as -999 and compacting every array in one pass.
    ''' For example, deleting row 1 of 4 copies rows 2 and 3 down to 1 and 2, leaving a count of 3.
    ''' </summary>
    Private Sub DeleteSelectedToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles DeleteSelectedToolStripMenuItem.Click
        If current_naza < 0 Then Exit Sub
        If do_yesno_box("delete_one", "") = False Then Exit Sub
        If naza_count <= 1 Then
            naza_count = 0
            current_naza = -1
        Else
            naza_typa(current_naza) = -999
            Dim kj As Integer = 0
            Dim j As Integer
            For j = 0 To naza_count - 1
                naza_typa(kj) = naza_typa(j)
                naza_utextt(kj) = naza_utextt(j)
                naza_dd(kj) = naza_dd(j)
                naza_tit(kj) = naza_tit(j)
                naza_sorted(kj) = naza_sorted(j)
                ' kj advances only past rows that are kept, so the marked row is overwritten by
                ' the next row copied down.
                If naza_typa(kj) <> -999 Then kj += 1
            Next
            naza_count = kj
        End If
        naza_changes = True
        current_naza = -1
        disp_rowz()
    End Sub

    ''' <summary>
    ''' When changes are pending, declining the prompt cancels the close. Confirming it restores the
    ''' arrays from the snapshot, so unsaved edits are discarded.
    ''' </summary>
    Private Sub site_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If naza_changes Then
            If do_yesno_box("changes", "") = False Then
                e.Cancel = True
                Exit Sub
            End If

            naza_count = Cnaza_count
            ' The live arrays are resized to the snapshot count before copying, so rows added
            ' during the session are dropped.
            ReDim naza_typa(naza_count)
            ReDim naza_sorted(naza_count)
            ReDim naza_utextt(naza_count)
            ReDim naza_dd(naza_count)
            ReDim naza_tit(naza_count)
            If naza_count <> 0 Then
                Dim j As Integer
                For j = 0 To naza_count - 1
                    naza_typa(j) = Cnaza_typa(j)
                    naza_utextt(j) = Cnaza_utextt(j)
                    naza_dd(j) = Cnaza_dd(j)
                    naza_tit(j) = Cnaza_tit(j)
                    naza_sorted(j) = Cnaza_sorted(j)
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes an .sff file with a header line, two "res" lines and a blank line. Each row follows
    ''' as *N1 choice list, *N2 title, *N3 value, *N5 sorted, *N4 type and a blank line.
    ''' </summary>
    Private Sub ExportAllFieldsAsFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportAllFieldsAsFileToolStripMenuItem.Click
        If naza_count <= 0 Then Exit Sub
        skd.Title = "Save Site Fields File"
        skd.FileName = ""
        skd.InitialDirectory = ""
        skd.Filter = "Site files (*.sff)|*.sff"
        If skd.ShowDialog = DialogResult.Cancel Then Exit Sub


        Try
            ' create_sw opens the shared writer sw; a False return leaves without writing
            ' anything.
            If create_sw(skd.FileName) = False Then Exit Sub
            sw.WriteLine("AXskd_551_01")
            sw.WriteLine("res")
            sw.WriteLine("res")
            sw.WriteLine("")
            Dim j As Integer
            For j = 0 To naza_count - 1
                sw.WriteLine("*N1" & naza_dd(j))
                sw.WriteLine("*N2" & naza_tit(j))
                sw.WriteLine("*N3" & naza_utextt(j))
                ' The Boolean is written as its text, "True" or "False", which the loaders below
                ' accept.
                sw.WriteLine("*N5" & naza_sorted(j))
                sw.WriteLine("*N4" & CStr(naza_typa(j)))
                sw.WriteLine("")

            Next
            sw.WriteLine("")

            sw.Close()
        Catch ex As Exception
            ' Any exception while writing is reported to the user in a critical message box with
            ' the exception text.
            MsgBox("A File Error has occurred. Windows has returned the following message:" & nl & nl & ex.Message, MsgBoxStyle.Critical, "File Error")

        End Try

    End Sub


    ''' <summary>
    ''' Replaces all rows with those in a chosen .sff file, asking first if rows exist. Records are
    ''' read only when the first line matches the header written by the export.
    ''' </summary>
    Private Sub LoadAllFieldsFromFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadAllFieldsFromFileToolStripMenuItem.Click
        If naza_count <> 0 Then
            If do_yesno_box("overwrite", "") = False Then Exit Sub
        End If
        okd.Title = "Load Site Fields File"
        okd.FileName = ""
        okd.InitialDirectory = ""
        okd.Filter = "Site files (*.sff)|*.sff"
        If okd.ShowDialog = DialogResult.Cancel Then Exit Sub


        Dim actc As String = ""
        ' Dir returns an empty string when the file is not found, which ends the load before the
        ' reader is opened.
        actc = Dir(okd.FileName, FileAttribute.Normal)
        If actc = "" Then Exit Sub
        If open_sr(okd.FileName) = False Then Exit Sub

        If sr.Peek >= 0 Then
            tp = sr.ReadLine()
            If tp = "AXskd_551_01" Then

                naza_changes = False

                naza_count = 0

                Do While sr.Peek >= 0
                    tp = sr.ReadLine()
                    ' Lines shorter than the three-character tag, such as the separator blank
                    ' lines, are skipped.
                    If Len(tp) < 3 Then Continue Do
                    ' Each record must begin with *N1, since that is where chk_array is called.
                    ' Its fields are written into slot naza_count until *N4 stores the type and
                    ' closes the record by incrementing the count.
                    If Mid(tp, 1, 3) = "*N1" Then
                        chk_array("site", 1, 1, False)
                        naza_dd(naza_count) = Mid(tp, 4)
                    End If
                    If Mid(tp, 1, 3) = "*N2" Then
                        naza_tit(naza_count) = Mid(tp, 4)
                    End If
                    If Mid(tp, 1, 3) = "*N3" Then
                        naza_utextt(naza_count) = Mid(tp, 4)
                    End If
                    If Mid(tp, 1, 3) = "*N5" Then
                        ' Val("True") is 0, so the text comparison is what accepts "True"; numeric
                        ' text such as "1" or "-1" is also read as True.
                        naza_sorted(naza_count) = CBool(Val(Mid(tp, 4))) Or Mid(tp, 4) = "True"
                    End If
                    If Mid(tp, 1, 3) = "*N4" Then
                        naza_typa(naza_count) = Val(Mid(tp, 4))
                        naza_count += 1
                    End If

                Loop
            End If
        End If
        sr.Close()

        current_naza = -1
        disp_rowz()

    End Sub

    ''' <summary>
    ''' Reads field records from an .sff, .axd or .axt file into local arrays. The first line is
    ''' read but not checked. The user then ticks which titles to append to the current rows.
    ''' </summary>
    Private Sub ImportSelectedFieldsFromFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ImportSelectedFieldsFromFileToolStripMenuItem.Click
        okd.Title = "Load Template, Database, Site Fields File"
        okd.FileName = ""
        okd.InitialDirectory = ""
        okd.Filter = "Site Files (*.sff)|*.sff|Database files (*.axd)|*.axd|Template files (*.axt)|*.axt"
        If okd.ShowDialog = DialogResult.Cancel Then Exit Sub

        Dim actc As String = ""
        actc = Dir(okd.FileName, FileAttribute.Normal)
        If actc = "" Then Exit Sub
        If open_sr(okd.FileName) = False Then Exit Sub
        Dim num_at As Integer = 0
        Dim type_a(0) As Short
        Dim sortya(0) As Boolean
        Dim ua(0) As String
        Dim dda(0) As String
        Dim tit(0) As String

        If sr.Peek >= 0 Then
            tp = sr.ReadLine()

            num_at = 0

            Do While sr.Peek >= 0
                tp = sr.ReadLine()
                If Len(tp) < 3 Then Continue Do
                If Mid(tp, 1, 3) = "*N1" Then
                    ' The local arrays grow with ReDim Preserve whenever the upper bound is no
                    ' more than num_at + 1, keeping room for the record being read.
                    If type_a.GetUpperBound(0) <= num_at + 1 Then
                        ReDim Preserve type_a(num_at + 1)
                        ReDim Preserve sortya(num_at + 1)
                        ReDim Preserve ua(num_at + 1)
                        ReDim Preserve dda(num_at + 1)
                        ReDim Preserve tit(num_at + 1)
                    End If
                    dda(num_at) = Mid(tp, 4)
                End If
                If Mid(tp, 1, 3) = "*N2" Then
                    tit(num_at) = Mid(tp, 4)
                End If
                If Mid(tp, 1, 3) = "*N3" Then
                    ua(num_at) = Mid(tp, 4)
                End If
                If Mid(tp, 1, 3) = "*N5" Then
                    sortya(num_at) = CBool(Val(Mid(tp, 4))) Or Mid(tp, 4) = "True"
                End If
                ' As in the loader, the *N4 type line completes a record and moves to the next
                ' slot.
                If Mid(tp, 1, 3) = "*N4" Then
                    type_a(num_at) = Val(Mid(tp, 4))
                    num_at += 1
                End If

            Loop
        End If

        sr.Close()

        If num_at = 0 Then
            MsgBox("No Site Fields Found")
            Exit Sub
        End If
        Dim j As Integer
        Dim p As New dsp_order_checked
        p.dsp_cb.Items.Clear()
        For j = 0 To num_at - 1
            ' Items are listed in file order, so index j in the checked list matches index j in
            ' the local arrays when the selection is copied.
            p.dsp_cb.Items.Add(tit(j), False)
        Next

        p.Text = "Select Items from Import List - Select OK to Proceed"
        p.ShowDialog()
        ' A negative a_mode_returnn means the selection dialog was cancelled, and nothing is
        ' imported.
        If p.a_mode_returnn < 0 Then Exit Sub
        If p.dsp_cb.CheckedItems.Count = 0 Then
            MsgBox("No Site Fields Selected For Import!")
            Exit Sub
        End If
        ' Checked entries are appended after the existing rows in list order; nothing already
        ' present is replaced.
        For j = 0 To p.dsp_cb.Items.Count - 1
            If p.dsp_cb.GetItemChecked(j) Then
                chk_array("site", 1, 1, False)
                naza_typa(naza_count) = type_a(j)
                naza_sorted(naza_count) = sortya(j)
                naza_tit(naza_count) = tit(j)
                naza_utextt(naza_count) = ua(j)
                naza_dd(naza_count) = dda(j)
                naza_count += 1
            End If
        Next
        current_naza = -1
        disp_rowz()
    End Sub
End Class
