Imports System.Windows.Forms

''' <summary>
''' Exercises the map-settings string format and the map_settings editor. Every test works on
''' main_modw's shared fields, so each starts from setup. The form writes its changes back into
''' mapsett(0), and the tests unpack that string to check what was stored.
''' </summary>
Public Class MapSettingsTests
    ' One drawing group: header, one layer, a circle function and a symbol function with rules.
    Private Const S As String = "aTrees~bOld trees^second line~cTAG~dSPECIES~e~" &
        "3TREES~Idefault~t0~JCONTINUOUS~L1~Kall trees~4Red~" &
        "f1~gtrunks~hRed~i0.5~jTrue~kFalse~l~mTREES~n~o~A2.5~B~C3~D~E~F~G~H~p1~qTrue~rTrue~sFalse~uusemainhlayer~v1~w45~x~ySOLID~z~M~" &
        "f16~gsym~hUsElAyErRuLe~i~jFalse~kTrue~lnlDO NOT DRAW#~mUsElAyErRuLe~nclOAKS#uOak#vSPECIES#~onlRed#~AT1~B~C~D~E~F~G~H~p0~qFalse~rTrue~sFalse~u~v~w~x~y~z~M~"

    ''' <summary>
    ''' Resets the shared state the editor reads. The function stack gets 31 slots before
    ''' load_func_stakk fills it, and there are no fields or variables. The colour pack holds one
    ''' colour, "red", described "Red" with ARGB -65536, and the symbol pack is empty. S becomes the
    ''' only and current settings entry, with room for six. Layer colours are looked up through this
    ''' colour pack, so choosing "Red" in the form stores -65536.
    ''' </summary>
    Private Shared Sub setup()
        ReDim main_modw.func_stak_idd(30) : ReDim main_modw.func_stak(30)
        main_modw.load_func_stakk()
        main_modw.fields_count = 0 : main_modw.VARZz_count = 0
        main_modw.unpack_colour_packk(False, "ared~bRed~c-65536~d1~")
        main_modw.unpack_symbol_packa(False, "")
        ReDim main_modw.mapsett(5)
        main_modw.mapsett(0) = S : main_modw.mapsett_count = 1 : main_modw.mapsett_current = 0
    End Sub

    ''' <summary>
    ''' Answers any dialog by setting its DialogResult to Yes, which ends a modal form's ShowDialog;
    ''' the text argument is ignored.
    ''' </summary>
    Private Shared Function yes(f As Form, t As String) As Boolean
        f.DialogResult = DialogResult.Yes
        Return True
    End Function

    ''' <summary>
    ''' On a form that has a "Save" or "Open" button, clicks the first such button and stops; any
    ''' other form falls back to yes.
    ''' </summary>
    Private Shared Function save_or_open(d As Form, t As String) As Boolean
        For Each c As Control In d.Controls
            If TypeOf c Is Button AndAlso (c.Text = "Save" Or c.Text = "Open") Then CType(c, Button).PerformClick() : Return True
        Next
        Return yes(d, t)
    End Function

    <Fact>
    Public Sub Mapsett_string_unpacks_and_repacks_unchanged()
        setup()
        main_modw.unpack_mapset(S)
        Assert.Equal("Trees", main_modw.unpack_mapsett_name)
        Assert.Equal(1, main_modw.unpack_mapsett_layer_count)
        Assert.Equal("Red", main_modw.unpack_mapsett_layer_color_name(0))
        Assert.Equal(2, main_modw.unpack_mapsett_k_count)
        Assert.Equal(16S, main_modw.unpack_mapsett_k_functt(1))
        Assert.Equal("2.5", main_modw.unpack_mapsett_k_diamak(0, 0))
        Assert.Equal("clOAKS#uOak#vSPECIES#", main_modw.unpack_mapsett_k_dlayrulee(1))
        Assert.True(main_modw.unpack_mapsett_k_hona(0))
        Assert.False(main_modw.unpack_mapsett_k_on(1))
        Assert.Equal(S, main_modw.repack_mapsett())
    End Sub

    <Fact>
    Public Sub Layers_added_edited_copied_and_deleted_reach_the_drawing()
        setup()
        Using a As New DialogAnswerer(AddressOf yes), f As New map_settings
            f.Show()
            f.mtab.SelectedIndex = 1
            f.ladd_but.PerformClick()
            f.layer_name_tb.Text = "ROADS"
            f.lay_col_cb.SelectedIndex = f.lay_col_cb.FindStringExact("Red")
            f.lay_edit_but.PerformClick()
            f.lay_edit_but.PerformClick()
            f.layer_desc_tb.Text = "road edges"
            f.lay_edit_but.PerformClick()
            f.lcopy_but.PerformClick()
            ' The copy takes the name plus "_copy" and stays selected, so the delete below removes
            ' the copy, not ROADS.
            Assert.Equal("ROADS_copy", f.layer_lb.SelectedItem)
            f.ldel_but.PerformClick()
            f.Close()
        End Using
        ' Unpacks the string the form wrote back, so the asserts test what was saved rather than
        ' the form's own lists; TREES and ROADS remain.
        main_modw.unpack_mapset(main_modw.mapsett(0))
        Assert.Equal(2, main_modw.unpack_mapsett_layer_count)
        Dim i As Integer = Array.IndexOf(main_modw.unpack_mapsett_layer_name, "ROADS")
        Assert.Equal("road edges", main_modw.unpack_mapsett_layer_desc(i))
        ' get_layer_color answers with the ARGB text of the layer's colour from the colour pack
        ' that setup loaded.
        Assert.Equal("-65536", main_modw.get_layer_color("ROADS"))
    End Sub

    <Fact>
    Public Sub Functions_added_edited_copied_moved_and_deleted_reach_the_drawing()
        setup()
        Using a As New DialogAnswerer(AddressOf yes), f As New map_settings
            f.Show()
            f.aja_add_but.PerformClick()
            f.funct_cb.SelectedIndex = f.funct_cb.FindStringExact("Square")
            ' Choosing Square shows the second size box but not the third.
            Assert.True(f.d2_cb.Visible And Not f.d3_cb.Visible)
            f.d1_cb.Text = "4"
            f.lay_cb.Text = "TREES"
            f.mobj_cb.Checked = True
            f.Button20.PerformClick()
            f.aja_edit_but.PerformClick()
            f.desc_tb.Text = "squares"
            f.Button20.PerformClick()
            f.aja_copy_but.PerformClick()
            f.aja_up_but.PerformClick()
            f.aja_up_but.PerformClick()
            f.cf_sobj_lb.SelectedIndex = 0
            ' From [1, 16], the add gives [1, 16, 22] and the copy appends another 22. Two moves
            ' up bring the copy to index 1, giving [1, 22, 16, 22], and deleting index 0 leaves
            ' [22, 16, 22], with the copy's "squares" description now at index 0.
            f.aja_del_but.PerformClick()
            f.Close()
        End Using
        main_modw.unpack_mapset(main_modw.mapsett(0))
        Assert.Equal(3, main_modw.unpack_mapsett_k_count)
        Assert.Equal({22S, 16S, 22S}, main_modw.unpack_mapsett_k_functt.Take(3).ToArray())
        Assert.Equal("squares", main_modw.unpack_mapsett_k_descr(0))
        ' diamak(0, 2) is the first size slot of the square, now at index 2, taken from d1_cb.
        Assert.Equal("4", main_modw.unpack_mapsett_k_diamak(0, 2))
        Assert.Equal(2S, main_modw.unpack_mapsett_k_targ(2))
        Assert.True(main_modw.unpack_mapsett_k_on(2))
    End Sub

    <Fact>
    Public Sub Text_line_sections_are_typed_split_by_backslash_and_kept()
        setup()
        Dim shown As New List(Of String)
        ' The handler records the text each axomedit editor opens with and fills it only when it
        ' is empty. It confirms with OK and cancels if the editor is still visible, so no modal
        ' window stays open; other dialogs get Yes.
        Using a As New DialogAnswerer(Function(d, t)
                                          Dim r = TryCast(d, axomedit)
                                          If r Is Nothing Then Return yes(d, t)
                                          shown.Add(r.atb_tb.Text)
                                          If r.atb_tb.Text = "" Then r.atb_tb.Text = "TAG\ - \SPECIES" & vbCrLf & "HEIGHT"
                                          r.ok_but.PerformClick()
                                          If r.Visible Then r.can_but.PerformClick()
                                          Return True
                                      End Function), f As New map_settings
            f.Show()
            f.aja_add_but.PerformClick()
            f.funct_cb.SelectedIndex = f.funct_cb.FindStringExact("Text Line")
            f.set_text_but.PerformClick()
            ' Each "\" in an entered line becomes "Á" and each line ends with "ÁÓ": "TAG\ -
            ' \SPECIES" gives "TAGÁ - ÁSPECIESÁÓ", and "HEIGHT" adds "HEIGHTÁÓ".
            Assert.Equal("TAGÁ - ÁSPECIESÁÓHEIGHTÁÓ", f.d4_cb.Text)
            ' Opened again, the stored sections show split by "\" and are confirmed unchanged (the
            ' answerer first sees the reused dialog closed).
            For i As Integer = 1 To 10 : Application.DoEvents() : Threading.Thread.Sleep(20) : Next
            f.set_text_but.PerformClick()
            ' shown(1) is the text of the second opening: the stored sections turned back to "\"
            ' separators with a line break after every line. Being non-empty, it is confirmed
            ' unchanged.
            Assert.Equal("TAG\ - \SPECIES" & vbCrLf & "HEIGHT" & vbCrLf, shown(1))
            Assert.Equal("TAGÁ - ÁSPECIESÁÓHEIGHTÁÓ", f.d4_cb.Text)
            f.Close()
        End Using
    End Sub

    <Fact>
    Public Sub Symbols_and_colours_added_edited_copied_and_deleted_reach_the_drawing()
        setup()
        Using a As New DialogAnswerer(AddressOf yes), f As New map_settings
            f.Show()
            f.mtab.SelectedIndex = 4
            f.Button33.PerformClick()
            f.col_name_tb.Text = "blue"
            f.sc_col_lab.BackColor = Drawing.Color.Blue
            f.Button18.PerformClick()
            f.Button34.PerformClick()
            f.col_desc_tb.Text = "Blue"
            f.Button18.PerformClick()
            ' Index 0 is still the original "red", and the expected pack below holds only "blue",
            ' so Button22 removes the selected colour; blue must exist before the symbol tab,
            ' whose outline colour list offers it.
            f.col_lb.SelectedIndex = 0
            f.Button22.PerformClick()
            f.mtab.SelectedIndex = 3
            f.Button29.PerformClick()
            f.sym_name_tb.Text = "T1"
            f.sym_diam_cb.Text = "1"
            f.sym_os_cb.SelectedIndex = f.sym_os_cb.FindStringExact("SQUARE")
            f.sym_osc_cb.SelectedIndex = f.sym_osc_cb.FindStringExact("blue")
            f.Button24.PerformClick()
            f.Button30.PerformClick()
            f.sym_desc_tb.Text = "tree"
            f.Button24.PerformClick()
            f.Button25.PerformClick()
            ' Index 0 here is T1, so after Button26 only T1_copy remains, and it moves to index 0.
            f.sym_lb.SelectedIndex = 0
            f.Button26.PerformClick()
            f.Close()
        End Using
        ' The colour pack writes all four sections, while the symbol pack below shows only the
        ' sections that hold a value.
        Assert.Equal("ablue~bBlue~c" & Drawing.Color.Blue.ToArgb & "~d7~", main_modw.repack_colour_pack())
        Assert.Equal("aT1_copy~btree~k1~mSQUARE~vblue~", main_modw.repack_symbol_packa())
        Assert.Equal(0, main_modw.get_sim_index("T1_copy"))
    End Sub

    <Fact>
    Public Sub Layer_rule_edited_through_layer_rule_form_picks_the_layer()
        setup()
        ' Fills the layer_rule_form with command index 5, field SPECIES, value "oak" and result
        ' layer OAKS, then adds the rule and confirms; other dialogs get Yes.
        Using a As New DialogAnswerer(Function(d, t)
                                          Dim r = TryCast(d, layer_rule_form)
                                          If r Is Nothing Then Return yes(d, t)
                                          r.cmd_cb.SelectedIndex = 5
                                          r.fld_cb.Text = "SPECIES" : r.val_tb.Text = "oak" : r.res_cb.Text = "OAKS"
                                          r.add_but.PerformClick()
                                          r.ok_but.PerformClick()
                                          Return True
                                      End Function), f As New map_settings
            f.Show()
            f.cf_sobj_lb.SelectedIndex = 0
            f.aja_edit_but.PerformClick()
            f.ulr_cb.Checked = True
            f.Button14.PerformClick()
            f.Button20.PerformClick()
            f.Close()
        End Using
        Assert.Equal("clOAKS#uoak#vSPECIES#", main_modw.unpack_mapsett_k_dlayrulee(0))
        ' The layer count rises from 1 to 2 once the rule names OAKS.
        Assert.Equal(2, main_modw.unpack_mapsett_layer_count)
        ReDim main_modw.fields_namee(0) : ReDim main_modw.fields_userdata(0)
        main_modw.fields_namee(0) = "SPECIES" : main_modw.fields_userdata(0) = "Oak" : main_modw.fields_count = 1
        ' A record whose SPECIES is "Oak" gets layer OAKS although the rule stores "oak", so this
        ' match does not depend on case.
        Assert.Equal("OAKS", main_modw.process_sym_rulee(False, main_modw.unpack_mapsett_k_laya(0).ToUpper, main_modw.unpack_mapsett_k_dlayrulee(0)))
        ' fields_count goes back to 0 because the fields are shared with the tests that run after.
        main_modw.fields_count = 0
    End Sub

    <Fact>
    Public Sub Map_settings_file_exported_and_imported()
        setup()
        Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_ms_" & Guid.NewGuid().ToString("N") & ".axs")
        ' Exporting writes the current entry to the file, and importing it back appends a second
        ' entry and makes it current. That gives a count of 2, a current index of 1 and an
        ' imported string equal to S.
        Using a As New DialogAnswerer(AddressOf save_or_open), f As New map_settings
            f.Show()
            f.safd.FileName = path
            f.ExportToolStripMenuItem.PerformClick()
            f.oafd.FileName = path
            f.ImportToolStripMenuItem.PerformClick()
            f.Close()
        End Using
        Assert.Equal(2, main_modw.mapsett_count)
        Assert.Equal(1, main_modw.mapsett_current)
        Assert.Equal(S, main_modw.mapsett(1))
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub Rule_without_values_keeps_the_next_rule()
        ' In "a#bl3#" the first entry "a" has no values; after a repack and a second unpack the
        ' second entry must still be found, with layer "3" from its "l3".
        main_modw.unpack_layer_rules("a#bl3#")
        main_modw.unpack_layer_rules(main_modw.repack_layer_rule())
        Assert.Equal(2, main_modw.rule_count)
        Assert.Equal("3", main_modw.rule_layer(1))
    End Sub

    <Fact>
    Public Sub Rotation_angle_survives_the_map_options_in_a_comma_culture()
        Dim old = Threading.Thread.CurrentThread.CurrentCulture
        ' German culture writes 12.5 as "12,5", so opening and closing user_mapsett must read back
        ' the same number it writes out.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            main_modw.klr_mapsett()
            main_modw.mapsett_count = 0 : main_modw.mapsett_current = -1 : main_modw.fields_count = 0
            main_modw.mapsett_rot_angla = 12.5 : main_modw.mapsett_rot_flagg = True
            Using f As New user_mapsett
                f.Show() : f.Close()
            End Using
            Assert.Equal(12.5, main_modw.mapsett_rot_angla)
        Finally
            ' Restored in Finally because the thread's culture is shared by the tests that run
            ' after.
            Threading.Thread.CurrentThread.CurrentCulture = old
        End Try
    End Sub
End Class
