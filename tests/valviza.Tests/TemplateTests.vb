Imports System.Windows.Forms

Public Class TemplateTests
    ''' <summary>
    ''' Nineteen entries: the count sets how many times Button10 is pressed and how many fields must
    ''' exist afterwards.
    ''' </summary>
    Private Shared ReadOnly kodes() As String = {"adt", "astl", "astb", "ampl", "aspn", "ampn", "asn", "amn", "amt", "addl", "afrm", "andd", "afrp", "sref", "cs", "avvd", "atab", "acol", "axyz"}
    ''' <summary>
    ''' Matches kodes one for one: the type number each added field must save as, in the same order,
    ''' checked against the template's "D" lines.
    ''' </summary>
    Private Shared ReadOnly typz() As Short = {300, 101, 102, 103, 106, 108, 105, 107, 120, 130, 200, 400, 202, 201, 500, 555, 557, 559, 100}

    ''' <summary>
    ''' Resets the shared module state to an empty template with no records and one variable, rate,
    ''' whose default is 2. The formula and variable tests rely on that default.
    ''' </summary>
    Private Shared Sub blank_template()
        main_modw.fields_count = 0
        main_modw.chk_field_arrayyy(5, True, 0)
        main_modw.data_count = 0
        main_modw.current_index = -1
        main_modw.klr_mapsett()
        main_modw.VARZz_count = 0
        main_modw.chk_array("varz", 1, 1, False)
        main_modw.VARZz_name(0) = "rate" : main_modw.VARZz_DEFvaluee(0) = "2" : main_modw.VARZz_desc(0) = "" : main_modw.VARZz_id(0) = 1
        main_modw.VARZz_count = 1
    End Sub

    ''' <summary>Answers the field editors: a new grid title, plus what each kind needs.</summary>
    Private Shared Function answer_editor(f As Form, title As String) As Boolean
        ' Each editor gets the given grid title. A control editor whose label starts with
        ' "Variable" is tied to rate; one starting with "Nested" gets Oak with Red beneath it,
        ' marked by the leading ">".
        If TypeOf f Is edit_control_form Then
            Dim c = CType(f, edit_control_form)
            c.tb_tb.Text = title
            If c.cd_lab.Text.StartsWith("Variable") Then c.cd_tb.Text = "rate"
            If c.cd_lab.Text.StartsWith("Nested") Then c.cd_tb.Text = "Oak" & vbCrLf & ">Red"
            c.okbut.PerformClick() : Return True
        End If
        If TypeOf f Is edit_combo_form Then
            Dim c = CType(f, edit_combo_form)
            ' The combo editor gets one entry, Oak, added before OK; it saves as "IOak~".
            c.tb_tb.Text = title : c.ent_tb.Text = "Oak" : c.add_but.PerformClick()
            c.okbut.PerformClick() : Return True
        End If
        If TypeOf f Is cb_mod_form Then
            Dim c = CType(f, cb_mod_form)
            ' Two lines, the second starting with ">", which save as "I#Page~|Page~^Tick~".
            c.tb_tb.Text = title : c.cb_tb.Text = "Page" & vbCrLf & ">Tick"
            c.okbut.PerformClick() : Return True
        End If
        If TypeOf f Is mod_table Then
            Dim c = CType(f, mod_table)
            c.tb_tb.Text = title
            c.okbut.PerformClick() : Return True
        End If
        ' Returning False leaves any other box to the answerer.
        Return False
    End Function

    <Fact>
    Public Sub Mod_form_adds_and_edits_every_field_kind()
        ' Adds every field kind through mod_form, edits all but the last, then saves the template
        ' and reads the file back.
        blank_template()
        main_modw.juga = New mod_form
        main_modw.juga.Show()
        Dim k As Integer
        ' The answerer reads k at the moment a box opens. Each Button10 press therefore picks list
        ' entry k in pick_formula_command, and each editor gets the title Grid k.
        Using a As New DialogAnswerer(Function(f, txt)
                                          If TypeOf f Is pick_formula_command Then
                                              Dim p = CType(f, pick_formula_command)
                                              p.pfc_lb.SelectedIndex = k : p.okbut.PerformClick() : Return True
                                          End If
                                          Return answer_editor(f, "Grid" & k)
                                      End Function)
            For k = 0 To kodes.Length - 1
                main_modw.juga.Button10.PerformClick()
            Next
            ' The edit pass stops one short, at index 17; it selects each field through
            ' modification_index before pressing edi_but.
            For k = 0 To kodes.Length - 2
                main_modw.modification_index = k
                main_modw.juga.edi_but.PerformClick()
            Next
        End Using
        main_modw.juga.Button1.PerformClick()
        Assert.Equal(kodes.Length, main_modw.fields_count)
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_tpl_" & Guid.NewGuid().ToString("N") & ".axt")
        ' create_sw opens the module's writer sw on the file, save_raw_templateerr writes through
        ' it, and sw.Close flushes it before the file is read.
        main_modw.create_sw(path)
        main_modw.save_raw_templateerr(False)
        main_modw.sw.Close()
        Dim lines() As String = File.ReadAllLines(path)
        File.Delete(path)
        Assert.Equal(typz.Select(Function(t) "D" & t), lines.Where(Function(l) l.StartsWith("D")))
        ' The expected titles run from Grid0 to Grid17, one short of the nineteen fields.
        Assert.Equal(Enumerable.Range(0, kodes.Length - 1).Select(Function(i) "BGrid" & i), lines.Where(Function(l) l.StartsWith("BGrid")))
        Assert.Contains("IOak~", lines)
        Assert.Contains("I#Page~|Page~^Tick~", lines)
        Assert.Contains("Irate", lines)
        ' The nested list saves Oak as entry 1 with -1, and Red as entry 2 with 1, Oak's number.
        Assert.Contains("I#1~|-1~^Oak~#2~|1~^Red~", lines)
    End Sub

    <Fact>
    Public Sub Table_made_in_mod_table_drives_a_table_field()
        ' Builds a table in mod_table for a type 557 field, gives it a result rule, and exports
        ' one record's table as text.
        blank_template()
        main_modw.preset_blank_fields(0)
        main_modw.fields_namee(0) = "hab" : main_modw.fields_gridtitle(0) = "Habitat" : main_modw.fields_edittitle(0) = "Habitat"
        main_modw.fields_typk(0) = 557 : main_modw.fields_count = 1
        ' The table list starts empty, so the table made below is entry 0.
        table_template_mod.RESOURCE_countt = 0
        main_modw.juga = New mod_form
        main_modw.juga.Show()
        main_modw.modification_index = 0
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_tab_" & Guid.NewGuid().ToString("N") & ".txt")
        Using a As New DialogAnswerer(Function(f, txt)
                                          If TypeOf f Is axomedit Then
                                              ' Result rules typed as free text; a refused text is given up.
                                              Dim r = CType(f, axomedit)
                                              ' The rule is typed as free text. If the box is
                                              ' still open after OK, the text was refused, and
                                              ' Cancel closes it so the test can go on.
                                              r.atb_tb.Text = "%&Good^"
                                              r.ok_but.PerformClick()
                                              If r.Visible Then r.can_but.PerformClick()
                                              Return True
                                          End If
                                          If Not TypeOf f Is mod_table Then Return False
                                          Dim t = CType(f, mod_table)
                                          t.add_nt_but.PerformClick()
                                          t.Button5.PerformClick()
                                          t.YesNoColumnToolStripMenuItem.PerformClick()
                                          t.ani_but.PerformClick()
                                          t.sr_but.PerformClick()
                                          t.Button3.PerformClick()
                                          t.okbut.PerformClick()
                                          Return True
                                      End Function)
            main_modw.juga.edi_but.PerformClick()
            main_modw.juga.Button1.PerformClick()
            ReDim main_modw.data(1)
            ' The record's text for hab carries the 5, Table1, B2 and YES that the export is
            ' expected to show.
            main_modw.data(0) = "hab#&5^+Table1^!B2^%YES^~"
            main_modw.data_count = 1
            table_template_mod.export_table_as_text_image(1, "hab", path)
        End Using
        ' The field now names the table, and the table's data begins with the rule typed in
        ' axomedit.
        Assert.Equal("<Table1~", main_modw.fields_controldata(0))
        Assert.StartsWith("$%&Good^~", table_template_mod.RESOURCE_datar(0))
        Dim outp As String = File.ReadAllText(path)
        File.Delete(path)
        Assert.Contains("Text" & vbTab & "Column B" & vbTab, outp)
        Assert.Contains(vbTab & "YES" & vbTab, outp)
        Assert.Contains("Result:" & vbTab & "5", outp)
    End Sub

    <Fact>
    Public Sub Deleted_table_field_gets_its_table_back_when_the_editor_is_cancelled()
        ' The field's table is already in the list before the editor opens. Deleting the field
        ' takes the table out, and cancelling the editor must put both back.
        blank_template()
        main_modw.preset_blank_fields(0)
        main_modw.fields_namee(0) = "hab" : main_modw.fields_typk(0) = 557 : main_modw.fields_count = 1
        table_template_mod.RESOURCE_countt = 0
        main_modw.chk_array("resource", 1, 1, False)
        table_template_mod.RESOURCE_name(0) = "Table1" : table_template_mod.RESOURCE_datar(0) = "$%&Good^~"
        table_template_mod.RESOURCE_fieldTYPE(0) = 557 : table_template_mod.RESOURCE_fieldNAME(0) = "hab"
        table_template_mod.RESOURCE_countt = 1
        main_modw.juga = New mod_form
        main_modw.juga.Show()
        main_modw.modification_index = 0
        Using a As New DialogAnswerer()
            main_modw.juga.Button24.PerformClick()
            ' Button24 deletes the field at modification_index, and its table goes with it.
            Assert.Equal(0, table_template_mod.RESOURCE_countt)
            main_modw.juga.Button3.PerformClick()
        End Using
        ' The field name, table name and table data are all back as they were, and so is the
        ' count.
        Assert.Equal({"hab", "Table1", "$%&Good^~"}, {main_modw.fields_namee(0), table_template_mod.RESOURCE_name(0), table_template_mod.RESOURCE_datar(0)})
        Assert.Equal(1, table_template_mod.RESOURCE_countt)
    End Sub

    ''' <summary>
    ''' Finds the platform's common file dialog by its type name, types the path into its editable
    ''' combo box and presses Save or Open, whichever it shows. Any other form is left to the
    ''' caller.
    ''' </summary>
    Private Shared Function answer_file(f As Form, path As String) As Boolean
        If Not f.GetType().FullName.Contains("CommonDialog") Then Return False
        For Each c As Control In f.Controls
            If c.GetType() Is GetType(ComboBox) AndAlso CType(c, ComboBox).DropDownStyle = ComboBoxStyle.DropDown Then c.Text = path
        Next
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso (c.Text = "Save" Or c.Text = "Open") Then CType(c, Button).PerformClick()
        Next
        Return True
    End Function

    <Fact>
    Public Sub Site_fields_saved_to_sff_and_loaded_back()
        ' The site fields start from none; the nine checked below come from the site form.
        main_modw.naza_count = 0
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_site_" & Guid.NewGuid().ToString("N") & ".sff")
        Using st As New site
            st.Show()
            main_modw.naza_utextt(1) = "J42"
            Using a As New DialogAnswerer(Function(f, txt)
                                              ' The site form itself is not answered. File dialogs
                                              ' get the .sff path, and every other box gets Yes.
                                              If TypeOf f Is site Then Return False
                                              If answer_file(f, path) Then Return True
                                              f.DialogResult = DialogResult.Yes
                                              Return True
                                          End Function)
                ' Export writes the site fields to the file. The two values are then cleared, so
                ' only the load can bring them back.
                st.ExportAllFieldsAsFileToolStripMenuItem.PerformClick()
                main_modw.naza_utextt(1) = ""
                main_modw.naza_dd(4) = ""
                st.LoadAllFieldsFromFileToolStripMenuItem.PerformClick()
                st.Button1.PerformClick()
            End Using
        End Using
        File.Delete(path)
        ' Nine fields come back: J42, item 4's drop-down list, and field 0 with type 300.
        Assert.Equal(9, main_modw.naza_count)
        Assert.Equal("J42", main_modw.naza_utextt(1))
        Assert.Equal("Urban~Rural~Brown Field~Residential~", main_modw.naza_dd(4))
        Assert.Equal(300S, main_modw.naza_typa(0))
    End Sub

    <Fact>
    Public Sub Mandatory_field_set_in_error_control_reports_an_empty_record()
        ' One field, ref, of type 101, and one empty record.
        blank_template()
        main_modw.preset_blank_fields(0)
        main_modw.fields_namee(0) = "ref" : main_modw.fields_gridtitle(0) = "Ref" : main_modw.fields_typk(0) = 101
        main_modw.fields_count = 1
        ReDim main_modw.data(1)
        main_modw.data(0) = ""
        main_modw.data_count = 1
        Using a As New DialogAnswerer(Function(f, txt)
                                          ' The error_control form checks item 0, the only field,
                                          ' before OK.
                                          Dim ec = CType(f, error_control)
                                          ec.ec_clb.SetItemChecked(0, True)
                                          ec.okbut.PerformClick()
                                          Return True
                                      End Function)
            Using ec As New error_control
                ec.ShowDialog()
            End Using
        End Using
        ' Working out record 0 gives field 0 error 1 and writes the message to the_text_dump.
        main_modw.update_fields_userdatar(0, 2, True)
        Assert.Equal(1S, main_modw.fields_data_error(0))
        Assert.Contains("Mandatory Field has no data (Ref)", main_modw.the_text_dump)
    End Sub

    <Fact>
    Public Sub Variable_edited_in_varz_changes_a_formula_result()
        blank_template()
        For i As Integer = 0 To 1
            main_modw.preset_blank_fields(i)
        Next
        ' r shows the variable rate, and f is a formula over r and 10. With rate at its default 2,
        ' f works out to 2 × 10 = 20.
        main_modw.fields_namee(0) = "r" : main_modw.fields_typk(0) = 555 : main_modw.fields_controldata(0) = "rate"
        main_modw.fields_namee(1) = "f" : main_modw.fields_typk(1) = 200 : main_modw.fields_controldata(1) = "eq#r@~mu#10@~"
        main_modw.fields_count = 2
        ReDim main_modw.data(1)
        main_modw.data(0) = ""
        main_modw.data_count = 1
        main_modw.update_fields_userdatar(0, 1, False)
        Assert.Equal("20", main_modw.fields_userdata(1))
        Using a As New DialogAnswerer(Function(f, txt)
                                          Dim v = CType(f, varz)
                                          ' varz changes rate to 3 with upd_but, then OK, so the
                                          ' same record now gives 3 × 10 = 30.
                                          v.vz_lb.SelectedIndex = 0
                                          v.val_tb.Text = "3"
                                          v.upd_but.PerformClick()
                                          v.okbut.PerformClick()
                                          Return True
                                      End Function)
            Using v As New varz
                v.ShowDialog()
            End Using
        End Using
        main_modw.update_fields_userdatar(0, 1, False)
        Assert.Equal("30", main_modw.fields_userdata(1))
    End Sub

    <Fact>
    Public Sub Custom_unit_factor_survives_the_field_editor()
        blank_template()
        main_modw.preset_blank_fields(0)
        main_modw.fields_namee(0) = "h" : main_modw.fields_gridtitle(0) = "H" : main_modw.fields_edittitle(0) = "H"
        main_modw.fields_typk(0) = 101 : main_modw.fields_unitz(0) = 0.5 : main_modw.fields_count = 1
        main_modw.juga = New mod_form
        main_modw.juga.Show()
        main_modw.modification_index = 0
        Using a As New DialogAnswerer(Function(f, t) answer_editor(f, "H"))
            main_modw.juga.edi_but.PerformClick()
        End Using
        main_modw.juga.Button1.PerformClick()
        Assert.Equal(0.5F, main_modw.fields_unitz(0))
    End Sub

    ''' <summary>Fields a and b (numbers) and f, a formula of the given steps, worked out over one record.</summary>
    Private Shared Sub formula_over(formula As String, record As String)
        ' Fields a and b are numbers (type 101), and f is a formula (type 200) with the given
        ' steps.
        blank_template()
        For i As Integer = 0 To 2
            main_modw.preset_blank_fields(i)
        Next
        main_modw.fields_namee(0) = "a" : main_modw.fields_typk(0) = 101
        main_modw.fields_namee(1) = "b" : main_modw.fields_typk(1) = 101
        main_modw.fields_namee(2) = "f" : main_modw.fields_typk(2) = 200 : main_modw.fields_controldata(2) = formula
        main_modw.fields_count = 3
        work_out(record)
    End Sub

    ''' <summary>Works the fields out over one record.</summary>
    Private Shared Sub work_out(record As String)
        ' ReDim leaves two slots, 0 and 1, and data_count 1 means only record 0 is worked out.
        ReDim main_modw.data(1)
        main_modw.data(0) = record
        main_modw.data_count = 1
        ' The result for f lands in fields_userdata(2).
        main_modw.update_fields_userdatar(0, 1, False)
    End Sub

    <Fact>
    Public Sub Formula_pairs_saved_and_current_lists_of_other_lengths_and_replaces_a_stored_result()
        ' a is the single value 5, and b the three values 1, 2 and 3. The expected results 6 and 4
        ' are 5 + 1 and 5 − 1.
        formula_over("eq#a@~srv#~eq#b@~asv#~use#~", "a#5~b#1,2,3~")
        Assert.Equal("6", main_modw.fields_userdata(2))
        formula_over("eq#a@~srv#~eq#b@~ssv#~use#~", "a#5~b#1,2,3~")
        Assert.Equal("4", main_modw.fields_userdata(2))
        ' The record already stores 99 for f; working it out replaces that with 5.
        formula_over("eq#a@~", "a#5~f#99~")
        Assert.Equal("5", main_modw.fields_userdata(2))
    End Sub

    <Fact>
    Public Sub Picked_items_change_only_the_variable_their_row_names()
        blank_template()
        ' Two variables: rate with default 2, and depth with default 1.
        main_modw.chk_array("varz", 2, 1, False)
        main_modw.VARZz_name(0) = "rate" : main_modw.VARZz_DEFvaluee(0) = "2"
        main_modw.VARZz_name(1) = "depth" : main_modw.VARZz_DEFvaluee(1) = "1"
        main_modw.VARZz_count = 2
        For i As Integer = 0 To 2
            main_modw.preset_blank_fields(i)
        Next
        ' The rows for both Oak and Ash name rate, Oak's ending in 3 and Ash's in 7.
        main_modw.fields_namee(0) = "sel" : main_modw.fields_typk(0) = 103 : main_modw.fields_VARZdatar(0) = "Oak#rate^-1*3~Ash#rate^-1*7~"
        main_modw.fields_namee(1) = "r" : main_modw.fields_typk(1) = 555 : main_modw.fields_controldata(1) = "rate"
        main_modw.fields_namee(2) = "d" : main_modw.fields_typk(2) = 555 : main_modw.fields_controldata(2) = "depth"
        main_modw.fields_count = 3
        ' With Oak and Ash both picked, rate ends at 7, Ash's value, while depth, which no row
        ' names, keeps its default 1.
        work_out("sel#Oak,Ash~")
        Assert.Equal("7", main_modw.fields_userdata(1))
        Assert.Equal("1", main_modw.fields_userdata(2))
    End Sub
End Class
