<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class mod_table
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declared WithEvents so handlers can attach through Handles clauses; assigning a different
    ''' control to one of these fields moves those handlers onto the new instance.
    ''' </summary>
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ds_dd_rb As System.Windows.Forms.RadioButton
    Friend WithEvents ds_ow_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents bot_pana As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents etb_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents okbut As System.Windows.Forms.Button
    Friend WithEvents canbut As System.Windows.Forms.Button
    Friend WithEvents tb_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents id_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents md_rb As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents edit_pana As System.Windows.Forms.Panel
    Friend WithEvents flp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents md_but As System.Windows.Forms.Button
    Friend WithEvents mu_but As System.Windows.Forms.Button
    Friend WithEvents de_but As System.Windows.Forms.Button
    Friend WithEvents ani_but As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents sr_but As System.Windows.Forms.Button
    Friend WithEvents tt_top_pana As System.Windows.Forms.Panel
    Friend WithEvents add_nt_but As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents main_top_pana As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents edit_top_pana As System.Windows.Forms.Panel
    Friend WithEvents ed_inf_lab As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents column_cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveColumnLeftToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveColumnRightToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents maths_cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem7 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem8 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DivisionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button19 As System.Windows.Forms.Button

    ''' <summary>
    ''' The field's name as it stood when the form loaded. Resources are looked up under this name
    ''' while id_tb may be edited meanwhile, and OK moves the field's resources from this name to
    ''' the trimmed id_tb text.
    ''' </summary>
    Dim myfnamee As String

    ''' <summary>
    ''' Set on load to the same id_tb text as myfnamee.
    ''' </summary>
    Dim start_cont_id1 As String
    ''' <summary>
    ''' Column type codes, picked by a menu item's position in its drop-down: position 0 gives 1 and
    ''' position 4 gives 100. Both add_column_Click and column_type_Click index it this way, so each
    ''' drop-down's item order must match this array.
    ''' </summary>
    Dim col_typz() As Short = {1, 201, 200, 101, 100}

    ''' <summary>
    ''' The field's tables are the "&lt;name~" entries of org_control_data, read as axom_table
    ''' reads them. Tables are drawn and edited through table_template_mod; every table touched
    ''' is cached there (edited_*) and written to the resources only by OK.
    ''' </summary>
    Private Sub mod_table_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Captured before the user can edit id_tb, so every lookup this session uses the field's
        ' stored name.
        myfnamee = id_tb.Text
        start_cont_id1 = id_tb.Text
        table_template_mod.USERmode = False
        ' Hands the shared template module this form's flow panel; the row handlers below reorder
        ' and remove panels in flp directly.
        table_template_mod.flop = flp
        ed_inf_lab_copy = ed_inf_lab
        ' Clears the edit cache so a new session never sees tables cached by an earlier one.
        cancel_all_dims()
        edited_countt = 0
        tabla_count = 0
        ' Splits the field data on "~": for "<Table1~<Table2~" the entries starting with "<" give
        ' tabla = {"Table1","Table2"} and tabla_count 2. Entries without "<" are skipped.
        unpack_list_stringss(org_control_data, "~")
        For y As Integer = 0 To unpack_listval_countt - 1
            If unpack_listval(y).StartsWith("<") Then
                ' Grows the array by one slot for each table found; tabla_count always holds the
                ' number of live entries.
                ReDim Preserve tabla(tabla_count)
                tabla(tabla_count) = Mid(unpack_listval(y), 2)
                tabla_count += 1
            End If
        Next
        ' With no tables habi_name stays empty, and the handlers below return early on an empty
        ' name.
        habi_name = ""
        If tabla_count <> 0 Then habi_name = tabla(0)
        ' Starts outside edit mode, so only the table list and OK/Cancel are usable at first.
        set_edit_modd(False)
        show_tabla()
    End Sub

    Private Sub mod_table_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' Runs on OK and Cancel alike. Resetting the flag and emptying the cache means a Cancel
        ' discards every cached edit, since only okbut copies the cache into the resources.
        table_template_mod.editmode = False
        cancel_all_dims()
        edited_countt = 0
    End Sub

    Private Sub mod_table_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' Skips relayout while minimized, when the client area has no usable size.
        If Me.WindowState <> FormWindowState.Minimized Then update_tabler()
    End Sub

    Private Sub mod_table_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        update_tabler()
    End Sub

    Private Sub show_tabla()
        table_lab.Text = "Table: " & habi_name
        ' Row and column selections refer to controls of the table being replaced, so both are
        ' reset before reloading.
        CUR_SELECTED_PANA = ""
        TEMPLATE_header_INDEx = -1
        ' Loads with whatever editmode is current; cache_tabla relies on this by setting editmode
        ' True first.
        load_a_habitat_tabla(False, habi_name, myfnamee)
        update_tabler()
        ed_inf_lab.Text = ""
    End Sub

    ''' <summary>
    ''' The table tools work only in edit mode; the table list and OK/Cancel only outside it.
    ''' </summary>
    Private Sub set_edit_modd(onn As Boolean)
        table_template_mod.editmode = onn
        edit_pana.Visible = onn
        edit_top_pana.Visible = onn
        tt_top_pana.Enabled = Not onn
        bot_pana.Enabled = Not onn
    End Sub

    ''' <summary>
    ''' Loading in edit mode puts the table into the edit cache if it is not there yet.
    ''' </summary>
    Private Sub cache_tabla()
        ' Leaves editmode True. Callers that only want the table cached, such as the rename
        ' handler, set it back to False themselves.
        table_template_mod.editmode = True
        load_a_habitat_tabla(False, habi_name, myfnamee)
    End Sub

    Private Function get_cache_index(nm As String) As Integer
        ' Linear search over the cache. It returns the first match, or -1 when the name was never
        ' cached. Deleted entries carry an empty name, which callers never search for because they
        ' return early on an empty habi_name.
        For i As Integer = 0 To edited_countt - 1
            If edited_namee(i) = nm Then Return i
        Next
        Return -1
    End Function

    Private Sub add_nt_but_Click(sender As Object, e As EventArgs) Handles add_nt_but.Click
        Dim n As Integer = 1
        ' Picks the lowest unused "TableN": with Table1 and Table3 present, n=1 is taken and n=2
        ' is free, giving Table2. The search is limited to tabla_count because deletions shrink
        ' the count without shrinking the array.
        Do While Array.IndexOf(tabla, "Table" & n, 0, tabla_count) >= 0
            n += 1
        Loop
        ReDim Preserve tabla(tabla_count)
        tabla(tabla_count) = "Table" & n
        tabla_count += 1
        ' The four edited_* arrays are parallel and always grow together at the shared index
        ' edited_countt.
        ReDim Preserve edited_namee(edited_countt)
        ReDim Preserve edited_OLDnamee(edited_countt)
        ReDim Preserve edited_rsc(edited_countt)
        ReDim Preserve edited_aux(edited_countt)
        edited_namee(edited_countt) = "Table" & n
        ' An empty old name marks a table with no stored resource yet, so OK finds none under its
        ' name and appends a new one.
        edited_OLDnamee(edited_countt) = ""
        ' A new table starts with its header row and one text column.
        edited_rsc(edited_countt) = "&AAAAA~?Hcore1~"
        edited_aux(edited_countt) = make_a_template_slice(1, "A", "Text", 100, 0, "")
        edited_countt += 1
        ' The new table becomes the current one and is shown at once.
        habi_name = "Table" & n
        show_tabla()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        If tabla_count = 0 Then Return
        ' Reuses the dsp_order dialog as a plain picker: its list is filled with the table names
        ' and the reorder, reset and help controls are hidden.
        Dim pick As New dsp_order
        pick.sdo_lb.Items.Clear()
        For y As Integer = 0 To tabla_count - 1
            pick.sdo_lb.Items.Add(tabla(y))
        Next
        pick.a_modeeeq = 2
        pick.mup_but.Visible = False
        pick.mdn_but.Visible = False
        pick.res_but.Visible = False
        pick.help_laba.Visible = False
        pick.Text = "Select Table and OK to Proceed"
        pick.ShowDialog()
        ' A negative a_mode_return leaves the current table unchanged.
        If pick.a_mode_return < 0 Then Return
        habi_name = pick.a_mode_return_text
        show_tabla()
    End Sub

    Private Sub table_lab_Click(sender As Object, e As EventArgs) Handles table_lab.Click
        Button2_Click(sender, e)
    End Sub

    Private Sub Button19_Click(sender As Object, e As EventArgs) Handles Button19.Click
        If habi_name = "" Then Return
        ' Caching first guarantees get_cache_index below finds an entry for habi_name; without it
        ' c would be -1 and the rename bookkeeping would index out of range.
        cache_tabla()
        table_template_mod.editmode = False
        Dim nm As String = do_TABLE_edit_screen(3, True, habi_name, "Enter Table Name")
        ' Results are compared with the sentinel string; on a match nothing is changed.
        If nm = "TeXtAbOrTeD" Then Return
        nm = Trim(nm)
        ' A blank name or the unchanged name is ignored silently.
        If nm = "" Or nm = habi_name Then Return
        If Not text_chkKr(3, nm, "Table Name", False, False) Then Return
        ' Names must be unique among the live tables, because every lookup here and in okbut is by
        ' name.
        If Array.IndexOf(tabla, nm, 0, tabla_count) >= 0 Then MsgBox("Table name already used.", MsgBoxStyle.Critical) : Return
        ' Renames in place, so the table keeps its position in the list.
        tabla(Array.IndexOf(tabla, habi_name, 0, tabla_count)) = nm
        Dim c As Integer = get_cache_index(habi_name)
        ' Only the first rename records the old name. After Sales→Costs→Totals the entry still
        ' holds "Sales", the name the stored resource has, so OK finds that resource and renames
        ' it to Totals.
        If edited_OLDnamee(c) = "" Then edited_OLDnamee(c) = habi_name
        edited_namee(c) = nm
        habi_name = nm
        show_tabla()
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        If habi_name = "" Then Return
        If Not do_yesno_box("delete_one", "") Then Return
        Dim i As Integer = Array.IndexOf(tabla, habi_name, 0, tabla_count)
        ' Shifts later names down over the deleted one. For {A,B,C}, deleting B gives {A,C} with
        ' count 2; the stale last slot lies beyond tabla_count and is ignored.
        For y As Integer = i To tabla_count - 2
            tabla(y) = tabla(y + 1)
        Next
        tabla_count -= 1
        Dim c As Integer = get_cache_index(habi_name)
        ' Blanking the cached name makes OK skip this entry. The table's resource is dropped there
        ' because its name is no longer in tabla.
        If c >= 0 Then edited_namee(c) = ""
        habi_name = ""
        If tabla_count <> 0 Then habi_name = tabla(0)
        show_tabla()
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        If habi_name = "" Then Return
        ' Edit mode is switched on before caching, so the load inside cache_tabla runs with
        ' editmode True as it requires.
        set_edit_modd(True)
        cache_tabla()
        update_tabler()
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        ' Save calls save_habitat_datard for the current table before leaving edit mode, and
        ' show_tabla then reloads it.
        save_habitat_datard(habi_name)
        set_edit_modd(False)
        show_tabla()
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        ' Leaves edit mode without calling save_habitat_datard, then reloads the table.
        set_edit_modd(False)
        show_tabla()
    End Sub

    ''' <summary>
    ''' Writes every cached table into the resources of this field (a renamed table replaces its
    ''' old entry), drops the field's resources no longer listed, and moves the rest to the
    ''' field's new name.
    ''' </summary>
    Private Sub okbut_Click(sender As Object, e As EventArgs) Handles okbut.Click
        If Not chk_id_titz(id_tb.Text, tb_tb.Text, etb_tb.Text) Then Return
        Dim i As Integer = get_field_index_from_name(id_tb.Text)
        ' An existing field with this id is accepted only when it is the field being modified
        ' (modification_index), so keeping the current id passes.
        If i >= 0 And i <> modification_index Then MsgBox("Id Name already used.", MsgBoxStyle.Critical) : Return
        If Not text_chkKr(3, dpf_tb.Text, "Default Text", False, False) Then Return
        Dim r As Integer
        For i = 0 To edited_countt - 1
            If edited_namee(i) = "" Then Continue For
            ' A renamed table is looked up under its first old name, otherwise under its current
            ' name, among type-557 resources of the field's load-time name. A found resource is
            ' overwritten and renamed.
            r = get_RESOURCE_index_from_name(IIf(edited_OLDnamee(i) <> "", edited_OLDnamee(i), edited_namee(i)), 557, myfnamee)
            If r < 0 Then
                ' No stored resource yet: the resource arrays are checked through chk_array before
                ' a slot is appended at RESOURCE_countt and tagged with type 557 and this field's
                ' load-time name.
                chk_array("resource", 1, 1, False)
                r = RESOURCE_countt
                RESOURCE_countt += 1
                RESOURCE_fieldTYPE(r) = 557
                RESOURCE_fieldNAME(r) = myfnamee
            End If
            RESOURCE_name(r) = edited_namee(i)
            RESOURCE_datar(r) = edited_rsc(i)
            RESOURCE_auxx(r) = edited_aux(i)
        Next
        ' Second pass, after every cached table has been written: this field's resources whose
        ' names are no longer in tabla are blanked for purge_cleared_resources, and the rest move
        ' to the new field id. Renaming the field f1 to f2 therefore moves its table resources to
        ' f2.
        For r = 0 To RESOURCE_countt - 1
            If RESOURCE_fieldTYPE(r) = 557 And RESOURCE_fieldNAME(r) = myfnamee Then
                If Array.IndexOf(tabla, RESOURCE_name(r), 0, tabla_count) < 0 Then RESOURCE_name(r) = "" Else RESOURCE_fieldNAME(r) = Trim(id_tb.Text)
            End If
        Next
        purge_cleared_resources()
        ' Rebuilds the field data in the same "<name~" form that Load parses, in list order: {A,B}
        ' gives "<A~<B~".
        org_control_data = ""
        For i = 0 To tabla_count - 1
            org_control_data &= "<" & tabla(i) & "~"
        Next
        ' Set only on OK; Cancel closes without touching it.
        edit_control_returnn = True
        Me.Close()
    End Sub

    Private Sub canbut_Click(sender As Object, e As EventArgs) Handles canbut.Click
        Me.Close()
    End Sub

    Private Sub q3_Click(sender As Object, e As EventArgs) Handles q3.Click, dt_lab.Click
        helpme("table_default")
    End Sub

    Private Sub Label4_Click(sender As Object, e As EventArgs) Handles Label4.Click
        helpme("table_field")
    End Sub

    Private Sub dpf_tb_TextChanged(sender As Object, e As EventArgs) Handles dpf_tb.TextChanged
        ' Runs the same text check as OK, with different flag arguments, on each keystroke; the
        ' box turns pink while the text fails it.
        dpf_tb.BackColor = IIf(text_chkKr(3, dpf_tb.Text, "", True, False), Color.White, Color.Pink)
    End Sub

    '-------- rows (edit mode)

    ''' <summary>
    ''' A new row goes below the selected one, or last, and becomes the selection.
    ''' </summary>
    Private Sub add_a_roww(typi As String, aux_text As String)
        ' New rows start with tag "AAAAA", the all-default codes that set_row_tagg pads to.
        Dim nm As String = add_a_template_ROWWW(typi, get_next_idy(), "AAAAA", aux_text)
        Dim sel As Panel = get_panel_from_namee(CUR_SELECTED_PANA)
        ' SetChildIndex to one past the selected panel places the new row directly beneath it;
        ' with nothing selected it stays where it was added.
        If sel IsNot Nothing Then flp.Controls.SetChildIndex(flp.Controls(nm), flp.Controls.GetChildIndex(sel) + 1)
        CUR_SELECTED_PANA = nm
        update_tabler()
    End Sub

    Private Sub ani_but_Click(sender As Object, e As EventArgs) Handles ani_but.Click
        ' The type letter given here is the prefix that the N and T checks in the row menu
        ' handlers test.
        add_a_roww("N", "")
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        add_a_roww("T", "Section")
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        add_a_roww("G", "Group")
    End Sub

    Private Sub de_but_Click(sender As Object, e As EventArgs) Handles de_but.Click
        Dim sel As Panel = get_panel_from_namee(CUR_SELECTED_PANA)
        If sel Is Nothing Then Return
        ' Removes the selected row without confirmation and clears the selection, since that panel
        ' is gone.
        flp.Controls.Remove(sel)
        CUR_SELECTED_PANA = ""
        update_tabler()
    End Sub

    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        If Not do_yesno_box("delete_all", "") Then Return
        ' Iterates backwards because RemoveAt shifts every later index down. Panels named with H
        ' are kept, so the header row survives.
        For i As Integer = flp.Controls.Count - 1 To 0 Step -1
            If Not flp.Controls(i).Name.StartsWith("H") Then flp.Controls.RemoveAt(i)
        Next
        CUR_SELECTED_PANA = ""
        update_tabler()
    End Sub

    Private Sub mu_but_Click(sender As Object, e As EventArgs) Handles mu_but.Click
        Dim sel As Panel = get_panel_from_namee(CUR_SELECTED_PANA)
        If sel Is Nothing Then Return
        Dim i As Integer = flp.Controls.GetChildIndex(sel)
        If i = 0 Then Return
        ' A row may not move above an H panel, so the header always stays on top.
        If flp.Controls(i - 1).Name.StartsWith("H") Then Return
        flp.Controls.SetChildIndex(sel, i - 1)
        update_tabler()
    End Sub

    Private Sub md_but_Click(sender As Object, e As EventArgs) Handles md_but.Click
        Dim sel As Panel = get_panel_from_namee(CUR_SELECTED_PANA)
        If sel Is Nothing Then Return
        Dim i As Integer = flp.Controls.GetChildIndex(sel)
        ' Stops at the last position; index i+1 is then always valid.
        If i >= flp.Controls.Count - 1 Then Return
        flp.Controls.SetChildIndex(sel, i + 1)
        update_tabler()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        row_cms.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    ''' <summary>
    ''' Row tags: 1st character height (N rows) or section link B (T rows), 2nd row count A on /
    ''' B off, the name from the 6th.
    ''' </summary>
    Private Sub set_row_tagg(pano As Panel, pos As Integer, kode As String)
        If pano Is Nothing Then Return
        ' Padding to five with "A" keeps Mid assignment within range at positions 1–5. An empty
        ' tag becomes "AAAAA", and writing "B" at position 2 gives "ABAAA".
        Dim tg As String = pano.Tag.ToString.PadRight(5, "A"c)
        Mid(tg, pos, 1) = kode
        pano.Tag = tg
        ' Relayout happens on every call, so the all-rows handler relays once per row.
        update_tabler()
    End Sub

    Private Sub ToolStripMenuItem6_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem6.Click
        Dim sel As Panel = get_panel_from_namee(CUR_SELECTED_PANA)
        If sel Is Nothing Then Return
        Dim tg As String = sel.Tag.ToString.PadRight(5, "A"c)
        ' The name begins at the sixth character; a tag of only five codes gives an empty name to
        ' edit.
        Dim nm As String = do_TABLE_edit_screen(3, True, Mid(tg, 6), "Enter Row Name")
        If nm = "TeXtAbOrTeD" Then Return
        ' Keeps the five codes and replaces only the trimmed name.
        sel.Tag = Mid(tg, 1, 5) & Trim(nm)
        update_tabler()
    End Sub

    Private Sub row_height_Click(sender As Object, e As EventArgs) Handles SmallToolStripMenuItem1.Click, MediumToolStripMenuItem1.Click, LargeToolStripMenuItem1.Click, ExtraLargeToolStripMenuItem1.Click
        If Not CUR_SELECTED_PANA.StartsWith("N") Then Return
        ' The clicked item's position in ToolStripMenuItem9's drop-down picks the letter: position
        ' 0 gives A and position 3 gives D.
        set_row_tagg(get_panel_from_namee(CUR_SELECTED_PANA), 1, "ABCD"(ToolStripMenuItem9.DropDownItems.IndexOf(sender)))
    End Sub

    Private Sub all_row_height_Click(sender As Object, e As EventArgs) Handles SmallToolStripMenuItem2.Click, MediumToolStripMenuItem2.Click, LargeToolStripMenuItem2.Click, ExtraLargeToolStripMenuItem2.Click
        ' Same position-to-letter mapping as for one row, but through ToolStripMenuItem10's
        ' drop-down and applied to every panel whose name starts with N.
        Dim kode As String = "ABCD"(ToolStripMenuItem10.DropDownItems.IndexOf(sender))
        For i As Integer = 0 To flp.Controls.Count - 1
            If flp.Controls(i).Name.StartsWith("N") Then set_row_tagg(flp.Controls(i), 1, kode)
        Next
    End Sub

    Private Sub ONToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ONToolStripMenuItem.Click
        ' Count on/off is the second code and applies only to rows whose name starts with N.
        If CUR_SELECTED_PANA.StartsWith("N") Then set_row_tagg(get_panel_from_namee(CUR_SELECTED_PANA), 2, "A")
    End Sub

    Private Sub OFFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OFFToolStripMenuItem.Click
        If CUR_SELECTED_PANA.StartsWith("N") Then set_row_tagg(get_panel_from_namee(CUR_SELECTED_PANA), 2, "B")
    End Sub

    Private Sub ONToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles ONToolStripMenuItem1.Click
        ' For T rows the first code is reused as the section link: B on, A off.
        If CUR_SELECTED_PANA.StartsWith("T") Then set_row_tagg(get_panel_from_namee(CUR_SELECTED_PANA), 1, "B")
    End Sub

    Private Sub OFFToolStripMenuItem1_Click(sender As Object, e As EventArgs) Handles OFFToolStripMenuItem1.Click
        If CUR_SELECTED_PANA.StartsWith("T") Then set_row_tagg(get_panel_from_namee(CUR_SELECTED_PANA), 1, "A")
    End Sub

    '-------- cells, rules (edit mode)

    Private Sub Button18_Click(sender As Object, e As EventArgs) Handles Button18.Click
        maths_cms.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    ''' <summary>
    ''' The 1st character of a cell tag is its operation in the totals: A add, B subtract, C
    ''' multiply, D divide.
    ''' </summary>
    Private Sub cell_maths_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem5.Click, ToolStripMenuItem7.Click, ToolStripMenuItem8.Click, DivisionToolStripMenuItem.Click
        ' Acts on the cell label currently selected; with none found nothing changes.
        Dim lab As Label = FIND_control_LABELl(Selected_labak_ID)
        If lab Is Nothing Then Return
        Dim tg As String = lab.Tag.ToString
        ' The item's position in maths_cms picks the code: position 0 gives A and position 3 gives
        ' D.
        Mid(tg, 1, 1) = "ABCD"(maths_cms.Items.IndexOf(sender))
        lab.Tag = tg
        ' Passes the row panel's tag with the new cell tag so the header message reflects the
        ' change.
        update_hdr_message_row(lab.Parent.Tag.ToString, tg)
    End Sub

    Private Sub sr_but_Click(sender As Object, e As EventArgs) Handles sr_but.Click
        Dim rul As String = do_TABLE_edit_screen(-1, False, zaxa_ruler, "Enter Result Rules")
        If rul = "TeXtAbOrTeD" Then Return
        ' Line breaks are stripped, so the rules stay a single line.
        rul = rul.Replace(vbCr, "").Replace(vbLf, "")
        ' "~" is the separator in the packed strings this form builds and parses, so it is refused
        ' in the rules.
        If rul.Contains("~") Then MsgBox("The ~ character is not permitted.", MsgBoxStyle.Critical) : Return
        zaxa_ruler = rul
    End Sub

    '-------- columns (edit mode)

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        column_cms.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    ''' <summary>
    ''' Cell tags carry their column's index, so a change in the columns rebuilds the table from
    ''' the rows packed before the change and the new layout.
    ''' </summary>
    Private Sub rebuild_tabla(rsc As String)
        ' Callers must pack the rows before changing the column arrays. The current layout is
        ' packed here, after the change, and both are handed to display_a_habitat_table.
        display_a_habitat_table(rsc, packup_a_template())
        update_tabler()
    End Sub

    Private Sub add_column_Click(sender As Object, e As EventArgs) Handles TextColumnToolStripMenuItem.Click, YesNoColumnToolStripMenuItem.Click, Value0Or1ToolStripMenuItem.Click, Value13ToolStripMenuItem.Click, ValueColumnToolStripMenuItem.Click
        Dim idc As String = ""
        ' Takes the first letter not used as a column ID: with A, B and D used, C is chosen. When
        ' all 26 are used nothing happens.
        For Each c As Char In "ABCDEFGHIJKLMNOPQRSTUVWXYZ"
            If Array.IndexOf(template_ID, CStr(c), 0, template_count) < 0 Then idc = c : Exit For
        Next
        If idc = "" Then Return
        ' Packed before the arrays change, while cells still match the old columns.
        Dim rsc As String = packup_habitat_datar()
        ' Makes room for one more column, which is written at index template_count before the
        ' count is raised.
        redim_templata(template_count + 1)
        template_typa(template_count) = col_typz(ToolStripMenuItem1.DropDownItems.IndexOf(sender))
        template_ID(template_count) = idc
        template_HDR(template_count) = "Column " & idc
        template_width(template_count) = 100
        template_statt(template_count) = 0
        template_DEFval(template_count) = ""
        template_count += 1
        rebuild_tabla(rsc)
    End Sub

    Private Sub ToolStripMenuItem2_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem2.Click
        Dim i As Integer = TEMPLATE_header_INDEx
        ' Needs a selected column, and the last remaining column can never be deleted.
        If i < 0 Or template_count <= 1 Then Return
        If Not do_yesno_box("delete_one", "") Then Return
        Dim rsc As String = packup_habitat_datar()
        ' Bubbles the doomed column to the end by adjacent swaps, then drops it by lowering the
        ' count. With four columns and i=1, swaps (1,2) and (2,3) leave it at index 3, and the
        ' other columns keep their order.
        For y As Integer = i To template_count - 2
            swap_columnz(y, y + 1)
        Next
        template_count -= 1
        TEMPLATE_header_INDEx = -1
        rebuild_tabla(rsc)
    End Sub

    Private Sub swap_columnz(a As Integer, b As Integer)
        ' All six template arrays are parallel and are swapped together; a new per-column array
        ' must be added here, or columns would split apart on a move or delete.
        Dim t As Short = template_typa(a) : template_typa(a) = template_typa(b) : template_typa(b) = t
        Dim s As String = template_ID(a) : template_ID(a) = template_ID(b) : template_ID(b) = s
        s = template_HDR(a) : template_HDR(a) = template_HDR(b) : template_HDR(b) = s
        s = template_DEFval(a) : template_DEFval(a) = template_DEFval(b) : template_DEFval(b) = s
        t = template_width(a) : template_width(a) = template_width(b) : template_width(b) = t
        Dim st As Byte = template_statt(a) : template_statt(a) = template_statt(b) : template_statt(b) = st
    End Sub

    Private Sub MoveColumnLeftToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveColumnLeftToolStripMenuItem.Click
        Dim i As Integer = TEMPLATE_header_INDEx
        If i < 1 Then Return
        Dim rsc As String = packup_habitat_datar()
        swap_columnz(i, i - 1)
        ' The selection follows the moved column.
        TEMPLATE_header_INDEx = i - 1
        rebuild_tabla(rsc)
    End Sub

    Private Sub MoveColumnRightToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveColumnRightToolStripMenuItem.Click
        Dim i As Integer = TEMPLATE_header_INDEx
        ' The last column cannot move right; i+1 is then always a valid index.
        If i < 0 Or i >= template_count - 1 Then Return
        Dim rsc As String = packup_habitat_datar()
        swap_columnz(i, i + 1)
        TEMPLATE_header_INDEx = i + 1
        rebuild_tabla(rsc)
    End Sub

    ''' <summary>
    ''' Bit 0 of a column's stat makes it the fill column (one at most), bit 2 read only.
    ''' </summary>
    Private Sub ToolStripMenuItem3_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem3.Click
        Dim i As Integer = TEMPLATE_header_INDEx
        If i < 0 Then Return
        ' Toggles on the selected column. When turning on, every other column's bit 0 is cleared;
        ' when turning off, all are cleared. Example: with column 2 as fill, choosing column 0
        ' moves the fill to 0, and choosing 0 again leaves no fill column.
        Dim onn As Boolean = Not decode_statt(0, template_statt(i))
        For y As Integer = 0 To template_count - 1
            template_statt(y) = encode_stat(0, onn And y = i, template_statt(y))
        Next
        update_tabler()
        update_hdr_message_column(i)
    End Sub

    Private Sub ToolStripMenuItem4_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItem4.Click
        Dim i As Integer = TEMPLATE_header_INDEx
        If i < 0 Then Return
        ' Toggles bit 2 on the selected column only; other columns are untouched.
        template_statt(i) = encode_stat(2, Not decode_statt(2, template_statt(i)), template_statt(i))
        update_tabler()
        update_hdr_message_column(i)
    End Sub

    Private Sub column_type_Click(sender As Object, e As EventArgs) Handles TextToolStripMenuItem.Click, YesOrNoToolStripMenuItem.Click, Value0Or1ToolStripMenuItem1.Click, Value12Or3ToolStripMenuItem.Click, AnyValueToolStripMenuItem.Click
        Dim i As Integer = TEMPLATE_header_INDEx
        If i < 0 Then Return
        ' Type changes leave column IDs and positions as they are, so unlike add, move and delete
        ' no packing or rebuild takes place.
        template_typa(i) = col_typz(SetColumnTypeToolStripMenuItem.DropDownItems.IndexOf(sender))
        update_hdr_message_column(i)
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        Dim i As Integer = TEMPLATE_header_INDEx
        If i < 0 Then Return
        Dim wd As String = do_TABLE_edit_screen(4, True, template_width(i), "Enter Column Width")
        If wd = "TeXtAbOrTeD" Then Return
        ' Entries below 10 are ignored; this includes non-numeric text, which Val reads as 0.
        If Val(wd) < 10 Then Return
        template_width(i) = Val(wd)
        update_tabler()
    End Sub

End Class

