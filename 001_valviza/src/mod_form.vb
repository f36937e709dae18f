''' <summary>
''' Field-layout editor dialog. On Load it snapshots the shared fields_* and RESOURCE_* arrays, then
''' lets the user add, edit, duplicate, delete, reorder and flag fields, and import or export fields
''' through template files. All changes go straight into the shared arrays and fields_count, with
''' modification_index as the selected field that the buttons, clicks on epb and do_munus all work
''' from. After each change disp_screens redraws the layout and do_munus refreshes the button
''' states. Closing with Button1 keeps the live arrays; any other close after changes asks first and
''' rebuilds the arrays from the snapshot, and both paths restore the edit-size setting saved at
''' Load.
''' </summary>
Friend Class mod_form
    ''' <summary>
    ''' Edit-size setting in force when the form opened. Load saves it here and switches to -1, and
    ''' FormClosing puts it back on each completed close.
    ''' </summary>
    Dim org_edit_field_sizer As Short
    ''' <summary>
    ''' Stays True unless Button1 clears it, so closing by Button3 or the window's close box counts
    ''' as a cancel and may restore the snapshot.
    ''' </summary>
    Dim cancel_flag As Boolean = True
    ''' <summary>
    ''' Set by the editing actions in this form; FormClosing only asks and restores when it is True,
    ''' so any new action that changes fields must set it too.
    ''' </summary>
    Dim changes_flag As Boolean = False
    ''' <summary>
    ''' Number of fields held in the Hfields_* snapshot, filled by Load and used by FormClosing as
    ''' the count to copy back.
    ''' </summary>
    Dim Hfields_count As Integer = 0
    ''' <summary>
    ''' Each Hfields_* array mirrors the fields_* array of like name at the same index. Load and
    ''' FormClosing copy the same members in both directions, so a member added to one copy loop
    ''' belongs in the other.
    ''' </summary>
    Dim Hfields_controldata(fields_count) As String
    Dim Hfields_userdata(fields_count) As String
    Dim Hfields_gridtitle(fields_count) As String
    Dim Hfields_edittitle(fields_count) As String
    Dim Hfields_name(fields_count) As String
    Dim Hfields_grid_width(fields_count) As Integer
    Dim Hfields_typk(fields_count) As Short
    Dim Hfields_soptionx(fields_count) As Short
    Dim Hfields_panel_line(fields_count) As Boolean
    Dim Hfields_limit(fields_count) As Boolean
    Dim Hfields_min_limitt(fields_count) As Long
    Dim Hfields_max_limit(fields_count) As Long
    Dim Hfields_qpik_start(fields_count) As Single
    Dim Hfields_qpik_inc(fields_count) As Single
    ''' <summary>
    ''' Two rows per field, and both are snapshotted and restored; the mandatory toggle in this form
    ''' only flips row 0.
    ''' </summary>
    Dim Hfields_mandatoryy(1, fields_count) As Boolean
    Dim Hfields_data_error(fields_count) As Short
    Dim Hfields_aux_option_1(fields_count) As Short
    Dim Hfields_aux_option_2(fields_count) As Short
    Dim Hfields_aux_option_1_data(fields_count) As String
    Dim Hfields_aux_option_2_datar(fields_count) As String
    Dim Hfields_aux_option_3_data(fields_count) As String
    Dim Hfields_formula_status(fields_count) As Short
    Dim Hfields_formula_status2(fields_count) As Short
    Dim Hfields_unitz(fields_count) As Single
    Friend Hfields_sortedd(fields_count) As Boolean
    Friend Hfields_PreFILLdatar(fields_count) As String
    Friend Hfields_VARZdata(fields_count) As String
    ''' <summary>
    ''' Copies of the RESOURCE_* arrays taken at Load, put back with the fields on Cancel.
    ''' </summary>
    Dim HRESOURCE_countt As Integer = 0
    Dim HRESOURCE_name(), HRESOURCE_datar(), HRESOURCE_auxx(), HRESOURCE_fieldNAME() As String
    Dim HRESOURCE_fieldTYPE() As Short

    ''' <summary>
    ''' Adds a field of the type picked in pick_formula_command, then opens its editor. The dialog
    ''' reports the pick through gp_return (negative means none) and gp_return_text. Each known code
    ''' calls an adder that appends one field at fields_count and selects it. If the editor is then
    ''' cancelled, the new field is dropped. An unknown code adds nothing, and the editor opens on
    ''' the current selection.
    ''' </summary>
    Private Sub Button10_Click(sender As System.Object, e As System.EventArgs) Handles Button10.Click
        ' Reset before the dialog so that a close without a pick leaves gp_return below zero and
        ' returns at once.
        gp_return_text = ""
        gp_return = -1
        Dim pfc As New pick_formula_command
        pfc.typak = 1
        pfc.ShowDialog()
        If gp_return < 0 Then Return
        Dim skip_edi As Boolean = False

        ' The database is marked changed as soon as a pick is made, before the field is added or
        ' the editor is confirmed.
        changez_database = True
        edit_changes_mada = True
        If gp_return_text = "adt" Then
            mod_a_timedate(300)
            skip_edi = True
        End If
        If gp_return_text = "astl" Then
            mod_a_textdudee(101)
            skip_edi = True
        End If
        If gp_return_text = "astb" Then
            mod_a_textdudee(102)
            skip_edi = True
        End If
        If gp_return_text = "ampl" Then
            mod_a_combodude(103)
            skip_edi = True
        End If
        If gp_return_text = "aspn" Then
            mod_a_textdudee(106)
            skip_edi = True
        End If
        If gp_return_text = "ampn" Then
            mod_a_textdudee(108)
            skip_edi = True
        End If
        If gp_return_text = "asn" Then
            mod_a_textdudee(105)
            skip_edi = True
        End If
        If gp_return_text = "amn" Then
            mod_a_textdudee(107)
            skip_edi = True
        End If
        If gp_return_text = "amt" Then
            mod_a_cbdude()
            skip_edi = True
        End If
        If gp_return_text = "addl" Then
            mod_a_combodude(130)
            skip_edi = True
        End If
        If gp_return_text = "afrm" Then
            mod_a_formdude()
            skip_edi = True
        End If
        If gp_return_text = "andd" Then
            mod_a_combodude(400)
            skip_edi = True
        End If
        If gp_return_text = "afrp" Then
            mod_a_presetdude()
            skip_edi = True
        End If
        If gp_return_text = "sref" Then
            mod_a_sr()
            skip_edi = True
        End If
        If gp_return_text = "cs" Then
            mod_a_crown_shape()
            skip_edi = True
        End If
        If gp_return_text = "avvd" Then
            mod_a_varz(555)
            skip_edi = True
        End If
        If gp_return_text = "atab" Then
            mod_a_table(557)
            skip_edi = True
        End If


        If gp_return_text = "acol" Then
            mod_a_colour(559)
            skip_edi = True
        End If


        ' The XYZ field skips the editor, because XYZ fields (type 100) are never edited here. A
        ' False result from add_an_xyz_field means one already exists.
        If gp_return_text = "axyz" Then
            If Not add_an_xyz_field() Then
                MsgBox("XYZ field already exists!")
            Else
                modification_index = fields_count - 1
                disp_screens(False, True, False)
                do_munus()
            End If
            Return
        End If

        do_munus()
        ' Edititarr returns False when the editor is cancelled. Only a field added above is
        ' removed then. Lowering the count drops the right field because the adders always append
        ' at the end and select that last slot.
        If Not Edititarr() Then
            If skip_edi Then
                fields_count = fields_count - 1
                modification_index = fields_count - 1
                disp_screens(False, True, False)
            End If
        End If
        do_munus()

    End Sub

    ''' <summary>
    ''' The adders share one pattern: make room at fields_count, blank that slot, give it a free
    ''' newN name, set its width and type code, then grow fields_count and select the new last
    ''' field. The order matters, because the helpers write to index fields_count before it is
    ''' incremented.
    ''' </summary>
    Private Sub mod_a_cbdude()
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 67
        fields_typk(fields_count) = 120
        fields_count = fields_count + 1
        changes_flag = True
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub

    ''' <summary>
    ''' Finds the smallest N from 1 for which get_field_index_from_name finds no field named newN.
    ''' It then writes newN as the name and NewN as both titles at index fields_count. Example: with
    ''' new1 and new2 in use, the loop stops at 3 and the slot becomes new3/New3. Callers must have
    ''' prepared slot fields_count first.
    ''' </summary>
    Private Sub get_set_new_system_name()
        Dim ii As Integer = 1
        Do While True

            If get_field_index_from_name("new" & ii) < 0 Then
                Exit Do
            End If
            ii = ii + 1
        Loop
        fields_gridtitle(fields_count) = "New" & ii
        fields_edittitle(fields_count) = "New" & ii
        fields_namee(fields_count) = "new" & ii
    End Sub
    ''' <summary>
    ''' Shared adder for list-style types. The caller's code goes straight into fields_typk: 103,
    ''' 130 or 400 from Button10.
    ''' </summary>
    Private Sub mod_a_combodude(ByVal wikky As Integer)
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 67
        fields_typk(fields_count) = wikky

        fields_count = fields_count + 1
        changes_flag = True
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub
    ''' <summary>
    ''' Adds a type 500 field. On top of the blank preset, it starts with empty control data and a
    ''' minimum limit of -1.
    ''' </summary>
    Private Sub mod_a_crown_shape()
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 67
        fields_typk(fields_count) = 500
        fields_controldata(fields_count) = ""
        fields_min_limitt(fields_count) = -1

        fields_count = fields_count + 1
        changes_flag = True
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub
    ''' <summary>
    ''' Adds a type 201 field. The edit_control_form label for 201 reads Min as decimal places; it
    ''' starts at -1 here, with empty control data.
    ''' </summary>
    Private Sub mod_a_sr()
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 67
        fields_typk(fields_count) = 201
        fields_controldata(fields_count) = ""
        fields_min_limitt(fields_count) = -1
        fields_count = fields_count + 1
        changes_flag = True
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub
    ''' <summary>
    ''' Adds a type 202 preset field, whose editor label reads the control data as values|count.
    ''' </summary>
    Private Sub mod_a_presetdude()
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 67
        fields_typk(fields_count) = 202
        fields_count = fields_count + 1
        changes_flag = True
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub

    ''' <summary>
    ''' Adds a type 200 formula field, whose control data is edited as ~-ended lines of marked
    ''' values.
    ''' </summary>
    Private Sub mod_a_formdude()
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 67
        fields_typk(fields_count) = 200
        fields_count = fields_count + 1
        changes_flag = True
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub
    ''' <summary>
    ''' Adds a field of the caller's type (555 from Button10) with a 126-wide grid column. Its
    ''' editor later insists that the control data names an existing variable.
    ''' </summary>
    Private Sub mod_a_varz(ByVal slk As Integer) '555
        chk_field_arrayyy(1, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 126
        fields_typk(fields_count) = slk
        changes_flag = True
        fields_count = fields_count + 1
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub
    ''' <summary>
    ''' Adds a type 557 field (557 from Button10). mod_edit_controlar edits it with mod_table, and
    ''' its resources are tied to it by field name.
    ''' </summary>
    Private Sub mod_a_table(ByVal slk As Integer) '557
        chk_field_arrayyy(1, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 126
        fields_typk(fields_count) = slk
        changes_flag = True
        fields_count = fields_count + 1
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub
    ''' <summary>
    ''' Adds a field of the caller's type (559 from Button10) with an 86-wide grid column.
    ''' </summary>
    Private Sub mod_a_colour(ByVal slk As Integer)
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 86
        fields_typk(fields_count) = slk
        changes_flag = True
        fields_count = fields_count + 1
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub
    ''' <summary>
    ''' Adds a date/time field (300 from Button10). Its control data starts as 0IXXX, whose first
    ''' character 0 selects date and time per the edit_control_form label for type 300. Limits are
    ''' off and both bounds are 0.
    ''' </summary>
    Private Sub mod_a_timedate(ByVal slk As Integer)
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 86
        fields_typk(fields_count) = slk
        fields_controldata(fields_count) = "0IXXX"
        fields_limit(fields_count) = False
        fields_min_limitt(fields_count) = 0
        fields_max_limit(fields_count) = 0

        changes_flag = True
        fields_count = fields_count + 1
        modification_index = fields_count - 1
        disp_screens(False, True, False)
    End Sub


    ''' <summary>
    ''' Adds a field of the caller's type (101, 102 or 105 to 108 from Button10) with the default
    ''' 67-wide column.
    ''' </summary>
    Private Sub mod_a_textdudee(ByVal slk As Integer)
        chk_field_arrayyy(5, False, fields_count)
        preset_blank_fields(fields_count)
        get_set_new_system_name()
        fields_grid_width(fields_count) = 67
        fields_typk(fields_count) = slk
        fields_count = fields_count + 1
        modification_index = fields_count - 1
        changes_flag = True
        disp_screens(False, True, False)

    End Sub


    ''' <summary>
    ''' Runs on every close. Only a cancelled close with changes asks the user, and answering no
    ''' keeps the form open through e.Cancel. Otherwise the display is redrawn, and the edit-size
    ''' setting and esdisp are restored.
    ''' </summary>
    Private Sub mod_form_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If cancel_flag Then
            If changes_flag Then
                If Not do_yesno_box("changes_fi", "") Then
                    e.Cancel = True
                    Return
                End If
                ' The live list is rebuilt from the snapshot and fields_count is recounted from
                ' zero, so fields added during the session are dropped. The resources go back to
                ' their copies too, as deleting a type 557 field purges its resources at once.
                RESOURCE_countt = HRESOURCE_countt
                RESOURCE_name = HRESOURCE_name : RESOURCE_datar = HRESOURCE_datar : RESOURCE_auxx = HRESOURCE_auxx
                RESOURCE_fieldNAME = HRESOURCE_fieldNAME : RESOURCE_fieldTYPE = HRESOURCE_fieldTYPE
                chk_field_arrayyy(Hfields_count, True, 0)
                ' The count is rebuilt by one for each copied field, so it ends equal to
                ' Hfields_count.
                fields_count = 0
                If Hfields_count <> 0 Then
                    For i4 = 0 To Hfields_count - 1
                        fields_controldata(i4) = Hfields_controldata(i4)
                        fields_userdata(i4) = Hfields_userdata(i4)
                        fields_gridtitle(i4) = Hfields_gridtitle(i4)
                        fields_edittitle(i4) = Hfields_edittitle(i4)
                        fields_namee(i4) = Hfields_name(i4)
                        fields_grid_width(i4) = Hfields_grid_width(i4)
                        fields_typk(i4) = Hfields_typk(i4)
                        fields_unitz(i4) = Hfields_unitz(i4)
                        fields_limit(i4) = Hfields_limit(i4)
                        fields_min_limitt(i4) = Hfields_min_limitt(i4)
                        fields_max_limit(i4) = Hfields_max_limit(i4)
                        fields_aux_option_1(i4) = Hfields_aux_option_1(i4)
                        fields_aux_option_2(i4) = Hfields_aux_option_2(i4)
                        fields_qpik_start(i4) = Hfields_qpik_start(i4)
                        fields_qpik_inc(i4) = Hfields_qpik_inc(i4)
                        fields_panel_line(i4) = Hfields_panel_line(i4)
                        fields_formula_statuss(i4) = Hfields_formula_status(i4)
                        fields_formula_statuss2(i4) = Hfields_formula_status2(i4)
                        fields_mandatoryy(0, i4) = Hfields_mandatoryy(0, i4)
                        fields_mandatoryy(1, i4) = Hfields_mandatoryy(1, i4)
                        fields_data_error(i4) = Hfields_data_error(i4)
                        fields_soptionxx(i4) = Hfields_soptionx(i4)
                        fields_aux_option_1_data(i4) = Hfields_aux_option_1_data(i4)
                        fields_aux_option_2_datar(i4) = Hfields_aux_option_2_datar(i4)
                        fields_aux_option_3_data(i4) = Hfields_aux_option_3_data(i4)
                        fields_sortedd(i4) = Hfields_sortedd(i4)
                        fields_PreFILLdatar(i4) = Hfields_PreFILLdatar(i4)
                        fields_VARZdatar(i4) = Hfields_VARZdata(i4)

                        fields_count = fields_count + 1
                    Next i4

                End If
            End If
        End If
        disp_screens(False, True, False)
        edit_field_sizerr = org_edit_field_sizer
        esdisp = True
    End Sub
    ''' <summary>
    ''' Takes the snapshot that a cancel needs and selects the first field when any exist, else
    ''' nothing (-1). The current edit size is saved and forced to -1 while editing, and esdisp is
    ''' cleared until the form closes.
    ''' </summary>
    Private Sub mod_form_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load

        modification_index = -1
        Hfields_count = 0
        HRESOURCE_countt = RESOURCE_countt
        ' Clone gives new arrays, so later changes to RESOURCE_* elements during the session leave
        ' these copies alone.
        HRESOURCE_name = CType(RESOURCE_name.Clone(), String()) : HRESOURCE_datar = CType(RESOURCE_datar.Clone(), String())
        HRESOURCE_auxx = CType(RESOURCE_auxx.Clone(), String()) : HRESOURCE_fieldNAME = CType(RESOURCE_fieldNAME.Clone(), String())
        HRESOURCE_fieldTYPE = CType(RESOURCE_fieldTYPE.Clone(), Short())
        If fields_count = 0 Then
        Else
            modification_index = 0
            For i4 = 0 To fields_count - 1
                Hfields_controldata(i4) = fields_controldata(i4)
                Hfields_userdata(i4) = fields_userdata(i4)
                Hfields_gridtitle(i4) = fields_gridtitle(i4)
                Hfields_edittitle(i4) = fields_edittitle(i4)
                Hfields_name(i4) = fields_namee(i4)
                Hfields_grid_width(i4) = fields_grid_width(i4)
                Hfields_typk(i4) = fields_typk(i4)
                Hfields_unitz(i4) = fields_unitz(i4)
                Hfields_limit(i4) = fields_limit(i4)
                Hfields_min_limitt(i4) = fields_min_limitt(i4)
                Hfields_max_limit(i4) = fields_max_limit(i4)
                Hfields_aux_option_1(i4) = fields_aux_option_1(i4)
                Hfields_aux_option_2(i4) = fields_aux_option_2(i4)
                Hfields_qpik_start(i4) = fields_qpik_start(i4)
                Hfields_qpik_inc(i4) = fields_qpik_inc(i4)
                Hfields_panel_line(i4) = fields_panel_line(i4)
                Hfields_formula_status(i4) = fields_formula_statuss(i4)
                Hfields_formula_status2(i4) = fields_formula_statuss2(i4)
                Hfields_mandatoryy(0, i4) = fields_mandatoryy(0, i4)
                Hfields_mandatoryy(1, i4) = fields_mandatoryy(1, i4)
                Hfields_data_error(i4) = fields_data_error(i4)
                Hfields_soptionx(i4) = fields_soptionxx(i4)
                Hfields_aux_option_1_data(i4) = fields_aux_option_1_data(i4)
                Hfields_aux_option_2_datar(i4) = fields_aux_option_2_datar(i4)
                Hfields_aux_option_3_data(i4) = fields_aux_option_3_data(i4)
                Hfields_sortedd(i4) = fields_sortedd(i4)
                Hfields_PreFILLdatar(i4) = fields_PreFILLdatar(i4)
                Hfields_VARZdata(i4) = fields_VARZdatar(i4)

                Hfields_count = Hfields_count + 1
            Next i4

        End If

        esdisp = False
        org_edit_field_sizer = edit_field_sizerr
        edit_field_sizerr = -1
        do_size_highlights()
        disp_screens(False, True, False)
        epb.Refresh()
        do_munus()
    End Sub


    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles edi_but.Click
        Edititarr()
    End Sub
    ''' <summary>
    ''' Runs the type-specific editor on the selected field; on success it marks the form changed
    ''' and redraws. Its False result lets Button10 drop a freshly added field.
    ''' </summary>
    Private Function Edititarr() As Boolean
        If Not mod_edit_controlar() Then Return False
        changes_flag = True
        disp_screens(False, True, False)
        do_munus()
        Return True
    End Function

    ''' <summary>
    ''' Opens the editor for the selected field's type (mod_table for tables, edit_combo_form for
    ''' lists, cb_mod_form for tick box pages, edit_control_form for the rest) and writes its
    ''' settings back. False when the editor is cancelled; the field is then left as it was.
    ''' </summary>
    Friend Function mod_edit_controlar() As Boolean
        ' With no field selected there is nothing to edit, and this is reported as a cancel.
        If modification_index < 0 Then Return False
        Dim m As Integer = modification_index
        Dim typ As Short = fields_typk(m)
        Dim tb, etb, idb, dpf As TextBox
        Dim cop As Boolean = False
        ' A dialog closed without confirming leaves this flag False, and every branch then returns
        ' before writing anything back.
        edit_control_returnn = False
        If typ = 557 Then
            Dim mt As New mod_table
            tb = mt.tb_tb : etb = mt.etb_tb : idb = mt.id_tb : dpf = mt.dpf_tb
            load_edit_titlez(tb, etb, idb, dpf)
            mt.md_rb.Checked = fields_mandatoryy(0, m)
            mt.org_control_data = fields_controldata(m)
            mt.ShowDialog()
            If Not edit_control_returnn Then Return False
            fields_mandatoryy(0, m) = mt.md_rb.Checked
            fields_controldata(m) = mt.org_control_data
            ' mod_table has no copy box, so the field's existing bit 1 of fields_soptionxx is
            ' carried through unchanged.
            cop = (fields_soptionxx(m) And 1) = 1
        ElseIf typ = 130 Or typ = 103 Then
            Dim ecs As New edit_combo_form
            tb = ecs.tb_tb : etb = ecs.etb_tb : idb = ecs.id_tb : dpf = ecs.dpf_tb
            load_edit_titlez(tb, etb, idb, dpf)
            ecs.as_cb.Checked = fields_sortedd(m)
            ecs.cop_cb.Checked = (fields_soptionxx(m) And 1) = 1
            ecs.simple_dd_list_rb.Checked = True
            If typ = 103 Then ecs.multiple_dd_list_rb.Checked = True
            ' The control data is unpacked into shared list state before load_listboxx fills the
            ' editor's list. On confirm it is written back from the list, joined with ~.
            unpack_combo_line_squiggleTERMy(fields_controldata(m))
            load_listboxx(ecs.ec_lb)
            ecs.ShowDialog()
            If Not edit_control_returnn Then Return False
            fields_controldata(m) = unload_listbox(ecs.ec_lb, "~")
            fields_sortedd(m) = ecs.as_cb.Checked
            fields_typk(m) = 130
            If ecs.multiple_dd_list_rb.Checked Then fields_typk(m) = 103
            cop = ecs.cop_cb.Checked
        ElseIf typ = 120 Then
            Dim cbm As New cb_mod_form
            tb = cbm.tb_tb : etb = cbm.etb_tb : idb = cbm.id_tb : dpf = Nothing
            load_edit_titlez(tb, etb, idb, dpf)
            unpack_cb_field_datastring(fields_controldata(m))
            cbm.ShowDialog()
            If Not edit_control_returnn Then Return False
            fields_controldata(m) = packup_cb_field_datastring()
            cop = (fields_soptionxx(m) And 1) = 1
        Else
            Dim ecf As New edit_control_form
            tb = ecf.tb_tb : etb = ecf.etb_tb : idb = ecf.id_tb : dpf = ecf.dpf_tb
            load_edit_titlez(tb, etb, idb, dpf)
            ecf.wid_tb.Text = fields_grid_width(m)
            ecf.cop_cb.Checked = (fields_soptionxx(m) And 1) = 1
            ' Bit 4 of fields_soptionxx drives the nfc box; only this branch reads or writes it.
            ecf.nfc_cb.Checked = (fields_soptionxx(m) And 4) = 4
            ecf.lim_cb.Checked = fields_limit(m)
            ecf.min_tb.Text = fields_min_limitt(m)
            ecf.max_tb.Text = fields_max_limit(m)
            load_a_unit_cb(ecf.unit_cb, fields_unitz(m))
            ecf.ax1_tb.Text = fields_aux_option_1(m)
            ecf.ax2_tb.Text = fields_aux_option_2(m)
            ecf.ax1d_tb.Text = fields_aux_option_1_data(m)
            ecf.ax2d_tb.Text = fields_aux_option_2_datar(m)
            ecf.ax3d_tb.Text = fields_aux_option_3_data(m)
            ecf.cd_tb.Text = fields_controldata(m)
            ecf.cd_lab.Text = "Control Data (not used by this field type)."
            If typ = 200 Then ecf.cd_lab.Text = "Formula: lines ended by ~, each value ended by its marker (# command, @ value, & test, $ value, % action, ! value, ^ routine)."
            If typ = 201 Then ecf.cd_lab.Text = "0 = point count, 1 = area, 2 = length (Min = decimal places)."
            If typ = 202 Then ecf.cd_lab.Text = "Preset: values|count (Button 1 picks the preset, Min = decimal places)."
            If typ = 300 Then ecf.cd_lab.Text = "1st character: 0 date and time, 1 date, 2 time; 2nd S hides seconds (Min 2 = m/d/y, Max 1 = 12 hour, Use Limits stamps new rows)."
            If typ = 555 Then ecf.cd_lab.Text = "Variable name."
            ' Nested lists are shown as >-indented lines rather than as the packed string, and
            ' put_nest_linez turns the edited lines back into packed form on save.
            If typ = 400 Then
                ecf.cd_lab.Text = "Nested list: one item a line; each leading > places it one level under the item above."
                unpack_nest_field_datastring(fields_controldata(m))
                ecf.cd_tb.Text = get_nest_linez(-1, "")
            End If
            ' For variable fields (555) the dialog reopens until the trimmed control data matches
            ' an existing variable name, or until the user cancels. Other types leave after one
            ' pass. The flag is cleared on each pass so that an earlier confirm cannot carry over.
            Do
                edit_control_returnn = False
                ecf.ShowDialog()
                If Not edit_control_returnn Then Return False
                If typ <> 555 Then Exit Do
                If get_VARZ_index_from_namee(Trim(ecf.cd_tb.Text)) >= 0 Then Exit Do
                MsgBox("Variable name not found.", MsgBoxStyle.Critical)
            Loop
            ' Val turns text that is not a number into 0, so a cleared box stores 0 rather than
            ' failing.
            fields_grid_width(m) = Val(ecf.wid_tb.Text)
            fields_limit(m) = ecf.lim_cb.Checked
            fields_min_limitt(m) = Val(ecf.min_tb.Text)
            fields_max_limit(m) = Val(ecf.max_tb.Text)
            fields_unitz(m) = unload_a_unit_cb(ecf.unit_cb)
            fields_aux_option_1(m) = Val(ecf.ax1_tb.Text)
            fields_aux_option_2(m) = Val(ecf.ax2_tb.Text)
            fields_aux_option_1_data(m) = ecf.ax1d_tb.Text
            fields_aux_option_2_datar(m) = ecf.ax2d_tb.Text
            fields_aux_option_3_data(m) = ecf.ax3d_tb.Text
            fields_controldata(m) = Trim(ecf.cd_tb.Text)
            ' The trimmed text is stored first; type 400 then replaces it with the packed nest
            ' built from the editor's lines.
            If typ = 400 Then fields_controldata(m) = put_nest_linez(ecf.cd_tb.Lines)
            ' Bit 4 is cleared, then set from the box, leaving the other bits as they were. Bit 1
            ' is handled the same way below for every type.
            fields_soptionxx(m) = fields_soptionxx(m) And Not 4
            If ecf.nfc_cb.Checked Then fields_soptionxx(m) = fields_soptionxx(m) Or 4
            cop = ecf.cop_cb.Checked
        End If
        ' cop holds the copy setting from whichever editor ran: taken from its box where one
        ' exists, otherwise from the existing bit 1.
        fields_soptionxx(m) = fields_soptionxx(m) And Not 1
        If cop Then fields_soptionxx(m) = fields_soptionxx(m) Or 1
        fields_gridtitle(m) = Trim(tb.Text)
        fields_edittitle(m) = Trim(etb.Text)
        ' The tick box editor has no prefill box, so a field of that type keeps its prefill data.
        If dpf IsNot Nothing Then fields_PreFILLdatar(m) = dpf.Text
        ' Records keep their values under the field name, so a new name is carried into them.
        If fields_namee(m) <> Trim(idb.Text) Then
            update_data_names(fields_namee(m), Trim(idb.Text))
            fields_namee(m) = Trim(idb.Text)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Fills the title, edit title, name and, when the editor has one, prefill boxes from the
    ''' selected field. The same boxes are read back at the end of mod_edit_controlar.
    ''' </summary>
    Private Sub load_edit_titlez(tb As TextBox, etb As TextBox, idb As TextBox, dpf As TextBox)
        tb.Text = fields_gridtitle(modification_index)
        etb.Text = fields_edittitle(modification_index)
        idb.Text = fields_namee(modification_index)
        If dpf IsNot Nothing Then dpf.Text = fields_PreFILLdatar(modification_index)
    End Sub

    ''' <summary>
    ''' The unpacked nest (unpack_cb_id/pid/data) as lines, each child under its parent with one
    ''' more leading ">". Example: Oak with child Red gives "Oak" and ">Red".
    ''' </summary>
    Private Function get_nest_linez(pid As Integer, lead As String) As String
        Dim s As String = ""
        ' Each call scans every unpacked entry for children of pid, then recurses with one more >.
        ' The top call uses -1, the parent value that put_nest_linez gives top-level items.
        For i As Integer = 0 To unpack_cb_count - 1
            If unpack_cb_pid(i) = pid Then s &= lead & unpack_cb_data(i) & vbCrLf & get_nest_linez(unpack_cb_id(i), lead & ">")
        Next
        Return s
    End Function

    ''' <summary>
    ''' Inverse of get_nest_linez: ids are given in line order from 1, and a line goes under the
    ''' last line one level up (a deeper jump is taken as one level).
    ''' </summary>
    Private Function put_nest_linez(linez() As String) As String
        ' lvl_id(d) holds the id of the last item kept at depth d. Its length is one more than the
        ' deepest level the next line may take.
        Dim lvl_id(0) As Integer
        Dim d As Integer
        unpack_cb_count = 0
        For Each ln As String In linez
            d = 0
            ' Counts the leading > markers. Mid is 1-based, so Mid(ln, d + 1) is the text after
            ' the markers.
            Do While d < ln.Length AndAlso ln(d) = ">"c
                d += 1
            Loop
            ' Lines that are blank after the markers are skipped and use no id.
            If Trim(Mid(ln, d + 1)) = "" Then Continue For
            ' Clamping makes a jump of several levels one level. Example: Oak, >Red, >>>Dark gives
            ' Dark d = 3, clamped to 2, so its parent is lvl_id(1), which is Red's id 2.
            If d > lvl_id.Length - 1 Then d = lvl_id.Length - 1
            chk_array("unpack_cb", 5, 1, False)
            unpack_cb_id(unpack_cb_count) = unpack_cb_count + 1
            unpack_cb_pid(unpack_cb_count) = -1
            If d > 0 Then unpack_cb_pid(unpack_cb_count) = lvl_id(d - 1)
            unpack_cb_data(unpack_cb_count) = Trim(Mid(ln, d + 1))
            ' Resizing to d + 1 also drops deeper entries when the level goes back up, so a later
            ' deep line cannot attach to an item in a closed branch. Example: Oak, >Red, Ash, >>x
            ' gives x the parent Ash (id 3), not Red.
            ReDim Preserve lvl_id(d + 1)
            lvl_id(d) = unpack_cb_count + 1
            unpack_cb_count += 1
        Next
        Return packup_nest_field_datastring()
    End Function

    ''' <summary>
    ''' Moves the selected field one place down by swapping it with the next field, using slot
    ''' fields_count, past the last field, as scratch. Example: with 5 fields and 2 selected, 2 goes
    ''' to 5, 3 to 2 and 5 to 3, and the selection follows to 3. The last field cannot move down.
    ''' </summary>
    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        If modification_index < 0 Then Return
        If modification_index = fields_count - 1 Then Return
        chk_field_arrayyy(5, False, fields_count)
        copy_f1(modification_index, fields_count)
        copy_f1(modification_index + 1, modification_index)
        copy_f1(fields_count, modification_index + 1)

        modification_index = modification_index + 1
        disp_screens(False, True, False)
        changes_flag = True
    End Sub

    ''' <summary>
    ''' Mirror of Button7: swaps the selected field with the one above through scratch slot
    ''' fields_count. The first field cannot move up.
    ''' </summary>
    Private Sub Button6_Click(sender As System.Object, e As System.EventArgs) Handles Button6.Click
        If modification_index < 0 Then Return
        If modification_index = 0 Then Return
        chk_field_arrayyy(5, False, fields_count)
        copy_f1(modification_index, fields_count)
        copy_f1(modification_index - 1, modification_index)
        copy_f1(fields_count, modification_index - 1)

        modification_index = modification_index - 1
        disp_screens(False, True, False)
        changes_flag = True
    End Sub


    ''' <summary>
    ''' After confirmation, deletes the selected field by shifting later fields down one place. i1
    ''' trails i and does not advance past the deleted index, so the next field overwrites that
    ''' slot. Example: deleting 1 from a,b,c copies a to 0, b to 1, then c to 1, and the count
    ''' becomes 2. The selection is cleared afterwards.
    ''' </summary>
    Private Sub Button24_Click(sender As System.Object, e As System.EventArgs) Handles Button24.Click
        If modification_index < 0 Then Return
        If Not do_yesno_box("delete_one", "") Then Return
        changez_database = True
        edit_changes_mada = True
        changes_flag = True
        Dim i As Integer
        Dim i1 As Integer = 0
        Dim they_tit As String = ""
        ' The name is read before the shift, while modification_index still points at the field
        ' being deleted.
        If fields_typk(modification_index) = 557 Then
            they_tit = fields_namee(modification_index)
        End If
        For i = 0 To fields_count - 1
            copy_f1(i, i1)
            If Not (i = modification_index) Then i1 = i1 + 1
        Next i
        fields_count = fields_count - 1
        If they_tit <> "" Then
            ' Resources of a deleted table field are matched by type 557 and field name, blanked,
            ' then purged together.
            If RESOURCE_countt <> 0 Then
                For i = 0 To RESOURCE_countt - 1
                    If RESOURCE_fieldTYPE(i) = 557 Then
                        If they_tit = RESOURCE_fieldNAME(i) Then
                            RESOURCE_name(i) = ""
                            RESOURCE_datar(i) = ""
                        End If
                    End If
                Next i
                purge_cleared_resources()
            End If
        End If
        modification_index = -1
        do_munus()
        disp_screens(False, True, False)
    End Sub

    ''' <summary>
    ''' Duplicates the selected field into a new last slot under a fresh newN name and selects the
    ''' copy; XYZ fields (100) are not duplicated. get_set_new_system_name writes at fields_count,
    ''' so it must follow copy_f1, or the copy would overwrite the new name and titles.
    ''' </summary>
    Private Sub Button23_Click(sender As System.Object, e As System.EventArgs) Handles Button23.Click
        If modification_index < 0 Then Return
        If fields_typk(modification_index) = 100 Then Return
        changez_database = True
        edit_changes_mada = True
        chk_field_arrayyy(5, False, fields_count)
        copy_f1(modification_index, fields_count)
        get_set_new_system_name()
        ' A table field's resources are duplicated too, relabelled with the copy's name. Matching
        ' rows are first collected into resq, then the copies are appended after all existing
        ' rows.
        If fields_typk(modification_index) = 557 Then
            If RESOURCE_countt <> 0 Then
                Dim resq(RESOURCE_countt) As Integer
                Dim resqc As Integer = 0
                Dim they_tit As String = fields_namee(modification_index)
                Dim i As Integer
                For i = 0 To RESOURCE_countt - 1
                    If RESOURCE_fieldTYPE(i) = 557 Then
                        If they_tit = RESOURCE_fieldNAME(i) Then
                            resq(resqc) = i
                            resqc = resqc + 1
                        End If
                    End If
                Next i
                If resqc <> 0 Then
                    For i = 0 To resqc - 1
                        chk_array("resource", 1, 1, False)
                        copy_resources(resq(i), RESOURCE_countt)
                        RESOURCE_fieldNAME(RESOURCE_countt) = fields_namee(fields_count)
                        RESOURCE_countt = RESOURCE_countt + 1
                    Next i
                End If
            End If

        End If
        fields_count = fields_count + 1
        modification_index = fields_count - 1
        changes_flag = True
        do_munus()
        disp_screens(False, True, False)
    End Sub

    ''' <summary>
    ''' Accepts the edit: with cancel_flag False, FormClosing skips the restore and the live arrays
    ''' stand.
    ''' </summary>
    Private Sub Button1_Click(sender As System.Object, e As System.EventArgs) Handles Button1.Click
        chk_field_arrayyy(fields_count, True, 0)
        cancel_flag = False
        Me.Close()
    End Sub

    ''' <summary>
    ''' Toggles the divider (panel line) flag of the selected field. With nothing selected, only the
    ''' button states are refreshed.
    ''' </summary>
    Private Sub Button12_Click(sender As System.Object, e As System.EventArgs) Handles div_but.Click
        If modification_index >= 0 Then
            changes_flag = True
            If fields_panel_line(modification_index) Then
                fields_panel_line(modification_index) = False
            Else
                fields_panel_line(modification_index) = True
            End If
            disp_screens(False, True, False)
        End If
        do_munus()
    End Sub

    Private Sub epb_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles epb.MouseUp

        Dim i As Integer
        Dim pt As New Point(e.X, e.Y)
        ' Other mouse buttons, and clicks outside every field rectangle, only refresh the button
        ' states; the selection stays.
        If e.Button = MouseButtons.Left Then
            If fields_count = 0 Then Return
            For i = 0 To fields_count - 1
                ' The first rectangle containing the point wins. A click on the selected field
                ' opens the editor, except for an XYZ field; a click on any other field just
                ' selects it.
                If fields_cont_rect(i).Contains(pt) Then
                    If modification_index = i Then
                        If fields_typk(i) <> 100 Then Edititarr()
                        Return
                    End If
                    modification_index = i
                    disp_screens(False, True, False)
                    do_munus()
                    Return
                End If
            Next i
        End If
        do_munus()

    End Sub

    ''' <summary>
    ''' Sets the edit, mandatory and divider buttons from the selection. With nothing selected all
    ''' three are disabled and silver. Edit stays disabled for XYZ fields (100). Mandatory and
    ''' divider turn yellow when row 0 of fields_mandatoryy or fields_panel_line is set.
    ''' </summary>
    Private Sub do_munus()
        edi_but.Enabled = False
        mand_but.Enabled = False
        div_but.Enabled = False
        mand_but.BackColor = Color.Silver
        div_but.BackColor = Color.Silver


        If modification_index >= 0 Then
            mand_but.Enabled = True
            div_but.Enabled = True
            If fields_typk(modification_index) <> 100 Then
                edi_but.Enabled = True
            End If
            If fields_mandatoryy(0, modification_index) Then
                mand_but.BackColor = Color.Yellow
            End If
            If fields_panel_line(modification_index) Then
                div_but.BackColor = Color.Yellow
            End If
        End If

    End Sub

    ''' <summary>
    ''' Steps the shown record forward, clamped to data_count - 1; when clamped, nothing is redrawn.
    ''' With no records the index becomes -1. Photo_field_current is reset on every step.
    ''' </summary>
    Private Sub Button64_Click(sender As System.Object, e As System.EventArgs) Handles Button64.Click
        current_index = current_index + 1
        Photo_field_current = -1
        If current_index > data_count - 1 Then
            current_index = data_count - 1
        Else
            disp_screens(False, True, False)
        End If
        do_munus()
    End Sub

    ''' <summary>
    ''' Steps the shown record back, clamped to 0; when clamped, nothing is redrawn.
    ''' </summary>
    Private Sub Button63_Click(sender As System.Object, e As System.EventArgs) Handles Button63.Click
        current_index = current_index - 1
        Photo_field_current = -1
        If current_index < 0 Then
            current_index = 0
        Else
            disp_screens(False, True, False)
        End If
        do_munus()
    End Sub


    ''' <summary>
    ''' Toggles only row 0 of fields_mandatoryy for the selected field; the display is redrawn
    ''' either way.
    ''' </summary>
    Private Sub Button2_Click_2(sender As System.Object, e As System.EventArgs) Handles mand_but.Click
        If modification_index >= 0 Then
            changes_flag = True
            If fields_mandatoryy(0, modification_index) Then
                fields_mandatoryy(0, modification_index) = False
            Else
                fields_mandatoryy(0, modification_index) = True
            End If
        End If
        disp_screens(False, True, False)
        do_munus()
    End Sub
    ''' <summary>
    ''' Searches only the template block from temp_fields_base, ignoring case, and returns the
    ''' absolute array index, or -1 when the block is empty or has no match.
    ''' </summary>
    Private Function get_importfield_index_from_name(ByVal daz As String) As Integer
        If temp_fields_count = 0 Then Return -1
        Dim i As Integer
        For i = 0 To temp_fields_count - 1
            If daz.ToUpper = fields_namee(temp_fields_base + i).ToUpper Then Return temp_fields_base + i
        Next i
        Return -1
    End Function

    ''' <summary>
    ''' Closes as a cancel, so FormClosing offers to discard any changes.
    ''' </summary>
    Private Sub Button3_Click(sender As System.Object, e As System.EventArgs) Handles Button3.Click
        cancel_flag = True
        Me.Close()
    End Sub
    ''' <summary>
    ''' Ticks the one size item that matches edit_field_sizerr (-1, 0, 1 or 2); any other value
    ''' leaves all four unticked.
    ''' </summary>
    Private Sub do_size_highlights()
        es_s_xb.Checked = False
        es_m_xb.Checked = False
        es_l_xb.Checked = False
        es_xl_xb.Checked = False
        If edit_field_sizerr = -1 Then es_s_xb.Checked = True
        If edit_field_sizerr = 0 Then es_m_xb.Checked = True
        If edit_field_sizerr = 1 Then es_l_xb.Checked = True
        If edit_field_sizerr = 2 Then es_xl_xb.Checked = True

    End Sub

    ''' <summary>
    ''' Imports fields chosen from a template or database file. The template's fields, variables and
    ''' resources are loaded, but the variables and resources are held aside in local arrays.
    ''' Checked fields are then either overwritten in place or staged under a unique name and
    ''' appended at the end. Only the variables and resources that the imported fields use are
    ''' brought in.
    ''' </summary>
    Private Sub ToolStripMenuItem12_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem12.Click
        Dim i, i6, i7 As Integer
        Dim docked As Boolean
        Dim tee As String = Form1.start_import_from_database_templatee()
        If tee = "" Then Return
        If Not IO.File.Exists(tee) Then Return
        If Not open_sr(tee) Then Return
        'make sure it's a template file
        Dim a1 As String = sr.ReadLine
        sr.Close()
        ' Only the first line is checked, and it must be one of the two accepted header strings.
        If a1 = "AXtmt_901_01" Or a1 = "AXdbt_901_01" Then
        Else
            MsgBox("Not a valid Template or Database File", MsgBoxStyle.Critical)
            Return
        End If

        docked = False
        ' A negative result or an empty template block ends the import; after this the template's
        ' fields are read from the block at temp_fields_base.
        If Form1.get_templatavv(tee, 9) < 0 Then Return
        If temp_fields_count = 0 Then Return

        'start with varz 
        Dim pran As Integer = VARZz_count
        ' get_varz_from_template appends to the VARZz_* arrays. The new entries are copied to
        ' locals and VARZz_count is set back to pran, so none stays unless an imported field needs
        ' it.
        Form1.get_varz_from_template(tee)
        Dim nvarz As Integer = VARZz_count - pran
        Dim ncsvarz As Integer = 0
        Dim varzID(nvarz) As Short
        Dim varzMulti(nvarz) As Short
        Dim victor(nvarz) As String
        Dim varzDEF(nvarz) As String
        Dim varzDESC(nvarz) As String
        If nvarz <> 0 Then
            For i = 0 To nvarz - 1
                varzID(ncsvarz) = VARZz_id(i + pran)
                varzMulti(ncsvarz) = VARZz_mult_type(i + pran)
                victor(ncsvarz) = VARZz_name(i + pran)
                varzDEF(ncsvarz) = VARZz_DEFvaluee(i + pran)
                varzDESC(ncsvarz) = VARZz_desc(i + pran)
                ncsvarz = ncsvarz + 1
            Next i
        End If
        VARZz_count = pran

        'now deal with resource files
        Dim power As Integer = RESOURCE_countt
        ' Same hold-aside step for resources: the appended rows are copied to res* locals, and
        ' RESOURCE_countt is set back to power.
        Form1.get_rsc_from_template(tee)
        Dim nresille As Integer = RESOURCE_countt - power
        Dim ncsresille As Integer = 0
        Dim resNAME(nresille) As String
        Dim resDATAR(nresille) As String
        Dim resAUXX(nresille) As String
        Dim resTYPE(nresille) As Short
        Dim resPARENTFIELD(nresille) As String
        If nresille <> 0 Then
            For i = 0 To nresille - 1
                resNAME(ncsresille) = RESOURCE_name(i + power)
                resDATAR(ncsresille) = RESOURCE_datar(i + power)
                resAUXX(ncsresille) = RESOURCE_auxx(i + power)
                resTYPE(ncsresille) = RESOURCE_fieldTYPE(i + power)
                resPARENTFIELD(ncsresille) = RESOURCE_fieldNAME(i + power)
                ncsresille = ncsresille + 1
            Next i
        End If
        RESOURCE_countt = power


        Dim ipr = New import_fields
        ipr.modei = 0
        ipr.sdo_clb.Items.Clear()
        ipr.tit_lab.Text = "Select the Fields to Import"
        ' Lists each non-XYZ template field. A # suffix marks a name already used here, which also
        ' shows share_pana; a $ suffix marks a field with variable data.
        For i = 0 To temp_fields_count - 1
            If Not (fields_typk(temp_fields_base + i) = 100) Then
                Dim po As String = fields_namee(temp_fields_base + i)
                Dim poki As Integer = get_field_index_from_name(po)
                If poki >= 0 Then
                    po = po & " #"
                    docked = True
                End If
                Dim asm As String = fields_VARZdatar(temp_fields_base + i)
                If asm <> "" Then po = po & " " & "$"
                ipr.sdo_clb.Items.Add(po)
            End If
        Next i
        If docked Then ipr.share_pana.Visible = True
        If ipr.sdo_clb.Items.Count = 0 Then Return
        ipr.ShowDialog()
        If ipr.a_mode_return < 0 Then Return
        Dim i3r As Integer = 0
        ' New fields are staged from i4r, just past the template block, and only appended to the
        ' live list after all choices are done. i3r counts staged fields and overc counts in-place
        ' overwrites.
        Dim i4r As Integer = temp_fields_base + temp_fields_count
        Dim poro As Integer = 0
        Dim overc As Integer = 0
        Dim vzz As Integer = 0
        Dim daz As Short = 0

        For i6 = 0 To ipr.sdo_clb.Items.Count - 1
            If ipr.sdo_clb.GetItemChecked(i6) Then
                docked = False
                Dim tezt As String = ipr.sdo_clb.Items.Item(i6)

                ' The text up to the first space is the field name, without the # and $ markers.
                tezt = extract_text_upto_char(tezt, " ")
                poro = get_importfield_index_from_name(tezt)
                If poro >= 0 Then
                    Dim macro_name As String = fields_namee(poro)
                    i7 = get_field_index_from_name(tezt)
                    If i7 >= 0 Then
                        ' On a name clash, rar_cb overwrites the live field in place. Otherwise
                        ' the import is renamed with the first numeric suffix free in both the
                        ' live and the template fields. Example: with depth and depth1 taken, the
                        ' import becomes depth2.
                        If ipr.rar_cb.Checked Then
                            copy_f1(poro, i7)
                            overc = overc + 1
                            docked = True
                        Else
                            Dim ros As Short = 1
                            Do
                                Dim po As Integer = get_field_index_from_name(tezt & ros.ToString)
                                If po < 0 Then
                                    po = get_importfield_index_from_name(tezt & ros.ToString)
                                    If po < 0 Then
                                        Exit Do
                                    End If
                                End If
                                ros = ros + 1
                            Loop
                            fields_namee(poro) = tezt & ros.ToString
                            chk_field_arrayyy(5, False, i4r + i3r)
                            copy_f1(poro, i4r + i3r)
                            i3r = i3r + 1
                            docked = True
                        End If
                    Else
                        fields_namee(poro) = tezt
                        chk_field_arrayyy(5, False, i4r + i3r)
                        copy_f1(poro, i4r + i3r)
                        i3r = i3r + 1
                        docked = True
                    End If
                    If docked Then
                        'see if resource is involved 
                        If nresille <> 0 Then
                            ' For a table field (557), resources already filed under the field's
                            ' final name are cleared and purged. Then the template's resources
                            ' filed under its original name (macro_name) are added under the final
                            ' name, so a renamed import keeps its own resources.
                            If fields_typk(poro) = 557 Then
                                If RESOURCE_countt <> 0 Then
                                    For i = 0 To RESOURCE_countt - 1
                                        If RESOURCE_fieldTYPE(i) = 557 Then
                                            If fields_namee(poro) = RESOURCE_fieldNAME(i) Then
                                                RESOURCE_name(i) = ""
                                                RESOURCE_datar(i) = ""
                                                RESOURCE_fieldNAME(i) = ""
                                            End If
                                        End If
                                    Next i
                                    purge_cleared_resources()
                                End If
                                For i = 0 To nresille - 1
                                    If macro_name = resPARENTFIELD(i) Then
                                        chk_array("resource", 1, 1, False)
                                        RESOURCE_fieldNAME(RESOURCE_countt) = fields_namee(poro)
                                        RESOURCE_datar(RESOURCE_countt) = resDATAR(i)
                                        RESOURCE_auxx(RESOURCE_countt) = resAUXX(i)
                                        RESOURCE_name(RESOURCE_countt) = resNAME(i)
                                        RESOURCE_fieldTYPE(RESOURCE_countt) = resTYPE(i)
                                        RESOURCE_countt = RESOURCE_countt + 1
                                    End If
                                Next i
                            End If
                        End If


                        'do VARZ thing here
                        If load_field_IuserVARZ(fields_VARZdatar(poro)) <> 0 Then
                            Dim po, vi As Integer
                            Dim vfound As Boolean
                            ' Each variable the field uses that is not already defined here is
                            ' added from the held-aside template variables with the same name, and
                            ' daz counts these. A name found in neither set is skipped.
                            For po = 0 To IuserVARZz_count - 1
                                vfound = False
                                If VARZz_count <> 0 Then
                                    For vi = 0 To VARZz_count - 1
                                        If IuserVARZz_namee(po) = VARZz_name(vi) Then
                                            vfound = True
                                            Exit For
                                        End If
                                    Next vi
                                End If
                                If Not vfound Then
                                    If ncsvarz <> 0 Then
                                        For vi = 0 To ncsvarz - 1
                                            If IuserVARZz_namee(po) = victor(vi) Then
                                                Call chk_array("varz", 1, 1, False)
                                                VARZz_id(VARZz_count) = varzID(vi)
                                                VARZz_mult_type(VARZz_count) = varzMulti(vi)
                                                VARZz_name(VARZz_count) = victor(vi)
                                                VARZz_DEFvaluee(VARZz_count) = varzDEF(vi)
                                                VARZz_desc(VARZz_count) = varzDESC(vi)
                                                VARZz_count = VARZz_count + 1
                                                daz += 1
                                                Exit For
                                            End If
                                        Next vi
                                    End If
                                End If
                            Next po


                        End If


                    End If
                End If
            End If
        Next i6
        ' Reached only when no checked entry matched a template field, since each match is either
        ' staged or overwritten.
        If i3r = 0 And overc = 0 Then
            MsgBox("No valid items processed for import", MsgBoxStyle.Critical, "Aborting")
            Return
        End If
        If i3r <> 0 Then
            ' Staged fields are appended in staging order at the end of the live list.
            For i6 = 0 To i3r - 1
                copy_f1(i4r + i6, fields_count)
                fields_count = fields_count + 1
            Next i6
        End If

        changes_flag = True
        changez_database = True
        edit_changes_mada = True
        tp = ""
        ' The summary message gets one line per non-zero count, each ended by nl.
        If i3r <> 0 Then tp = tp & i3r & " Field(s) Added." & nl
        If overc <> 0 Then tp = tp & overc & " Field(s) Replaced/Overwritten." & nl

        If daz <> 0 Then tp = tp & daz & " Variable(s) Added." & nl
        If vzz <> 0 Then tp = tp & vzz & " Variable(s) Replaced/Overwritten." & nl
        MsgBox(tp, MsgBoxStyle.Information, "Import Completed")
        do_munus()
        disp_screens(False, True, False)

    End Sub

    Private Sub Label4_Click(sender As System.Object, e As System.EventArgs) Handles Label4.Click

        ' Opens the cms_func menu at the cursor position.
        cms_func.Show(Cursor.Position.X, Cursor.Position.Y)

    End Sub

    ''' <summary>
    ''' Exports the chosen fields through Form1.save_templatee. The list has one entry per field in
    ''' field order, with XYZ fields shown as not exportable, so a checked row index is the field
    ''' index. fields_statuss is set to 1 for each checked non-XYZ field and to 0 for the rest; with
    ''' no valid choice, nothing is saved.
    ''' </summary>
    Private Sub ToolStripMenuItem14_Click(sender As System.Object, e As System.EventArgs) Handles ToolStripMenuItem14.Click
        Dim preti = New import_fields
        'make templte, select fields
        preti.modei = 0
        preti.sdo_clb.Items.Clear()
        preti.tit_lab.Text = "Select the Fields to Export"
        Dim i As Integer
        For i = 0 To fields_count - 1
            If Not (fields_typk(i) = 100) Then
                preti.sdo_clb.Items.Add(fields_namee(i))
            Else
                preti.sdo_clb.Items.Add("* XYZ -            not exportable *")
            End If
        Next i
        preti.share_pana.Visible = False
        If preti.sdo_clb.Items.Count = 0 Then Return
        preti.ShowDialog()
        If preti.a_mode_return < 0 Then Return

        Dim docked As Boolean = False
        For i = 0 To preti.sdo_clb.Items.Count - 1
            fields_statuss(i) = 0
            If preti.sdo_clb.GetItemChecked(i) Then
                If Not (fields_typk(i) = 100) Then
                    docked = True
                    fields_statuss(i) = 1
                End If
            End If
        Next i

        If Not docked Then
            MsgBox("No Valid Fields Selected for Export", MsgBoxStyle.Critical, "Aborting")
            Return
        End If
        Form1.save_templatee(True)

    End Sub

    ''' <summary>
    ''' Each size item sets edit_field_sizerr, re-ticks the size items and redraws. FormClosing
    ''' later puts back the value saved at Load.
    ''' </summary>
    Private Sub SmallToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles es_s_xb.Click
        edit_field_sizerr = -1
        do_size_highlights()
        disp_screens(False, True, False)
    End Sub

    Private Sub MediumToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles es_m_xb.Click
        edit_field_sizerr = 0
        do_size_highlights()
        disp_screens(False, True, False)
    End Sub

    Private Sub LargeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles es_l_xb.Click
        edit_field_sizerr = 1
        do_size_highlights()
        disp_screens(False, True, False)
    End Sub

    Private Sub ExtraLargeToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles es_xl_xb.Click
        edit_field_sizerr = 2
        do_size_highlights()
        disp_screens(False, True, False)
    End Sub

    Private Sub mod_form_SizeChanged(sender As Object, e As System.EventArgs) Handles Me.SizeChanged
        ' The layout is redrawn for the new size.
        disp_screens(False, True, False)
    End Sub

    Private Sub epb_Click(sender As System.Object, e As System.EventArgs) Handles epb.Click

    End Sub
End Class
