' Shells of the procedures and dialogs that the first commit calls but does not hold.
' Each shell is replaced by real code where its siblings live, and this file goes once empty.
Partial Module main_modw
    Friend Function get_map_statz(full As Boolean) As String
        Throw New NotImplementedException("get_map_statz")
    End Function

    Friend Function countup_ents_post_conversion() As String
        Throw New NotImplementedException("countup_ents_post_conversion")
    End Function

    Friend Function get_dist_from_just_lengths(dx As Double, dy As Double) As Double
        Throw New NotImplementedException("get_dist_from_just_lengths")
    End Function

    Friend Sub unpack_mapset(packed As String)
        Throw New NotImplementedException("unpack_mapset")
    End Sub

    Friend Function edit_a_stringy(allow_cr As Boolean, col As Integer, text As String, title As String, schar As Short, allow_empty As Boolean, multiline As Boolean) As String
        Throw New NotImplementedException("edit_a_stringy")
    End Function

    Friend Function repack_mapsett() As String
        Throw New NotImplementedException("repack_mapsett")
    End Function

    Friend Sub loadup_cb_fieldyy(site As Boolean, idf As Integer, currline As String, controldata As String)
        Throw New NotImplementedException("loadup_cb_fieldyy")
    End Sub

    Friend Function return_cb_fieldy_as_textline_for_sitefield() As String
        Throw New NotImplementedException("return_cb_fieldy_as_textline_for_sitefield")
    End Function

    Friend Sub calc_cluster_poz(a As Short, b As Short, idx As Integer)
        Throw New NotImplementedException("calc_cluster_poz")
    End Sub

End Module

Partial Class Form1
    Friend Sub alfi(code As Integer, msg As String)
        Throw New NotImplementedException("alfi")
    End Sub

    Friend Sub do_readouttt(text As String)
        Throw New NotImplementedException("do_readouttt")
    End Sub

    Friend Sub set_map_bitmapp(index As Integer)
        Throw New NotImplementedException("set_map_bitmapp")
    End Sub

    Friend Sub convert_line_into_vertices(mode As Integer, count As Integer, field As String, start As Integer, include As Boolean)
        Throw New NotImplementedException("convert_line_into_vertices")
    End Sub

    Friend Sub do_leng_area_readout(kind As String, closed As Boolean)
        Throw New NotImplementedException("do_leng_area_readout")
    End Sub

    Friend Sub do_gps_menu_disp_and_timerr(mode As Integer)
        Throw New NotImplementedException("do_gps_menu_disp_and_timerr")
    End Sub

    Friend Function getv() As String
        Throw New NotImplementedException("getv")
    End Function

    Friend Sub add_sketch_line()
        Throw New NotImplementedException("add_sketch_line")
    End Sub

    Friend Sub delete_annon()
        Throw New NotImplementedException("delete_annon")
    End Sub

    Friend Sub edit_anonn()
        Throw New NotImplementedException("edit_anonn")
    End Sub

    Friend Sub clr_force_read_clone()
        Throw New NotImplementedException("clr_force_read_clone")
    End Sub

    Friend Function edit_the_fieldy(field As Integer) As Boolean
        Throw New NotImplementedException("edit_the_fieldy")
    End Function

    Friend Sub load_prefs()
        Throw New NotImplementedException("load_prefs")
    End Sub

    Friend Sub add_sketch_box()
        Throw New NotImplementedException("add_sketch_box")
    End Sub

    Friend Sub measure_angle()
        Throw New NotImplementedException("measure_angle")
    End Sub

    Friend Function import_lidar() As Boolean
        Throw New NotImplementedException("import_lidar")
    End Function

    Friend Function is_anything_repozable() As Boolean
        Throw New NotImplementedException("is_anything_repozable")
    End Function

    Friend Function check_file_exits_else_do_choicebox(path As String, fname As String, what1 As String, what2 As String) As String
        Throw New NotImplementedException("check_file_exits_else_do_choicebox")
    End Function

    Friend Function get_layer_index_from_name(name As String, deflt As Integer) As Integer
        Throw New NotImplementedException("get_layer_index_from_name")
    End Function


    Friend Function get_default_autocad_dxf_path() As String
        Throw New NotImplementedException("get_default_autocad_dxf_path")
    End Function

    Friend Function get_default_autocad_script_path() As String
        Throw New NotImplementedException("get_default_autocad_script_path")
    End Function

    Friend Function save_true_template(path As String, selected_only As Boolean) As Boolean
        Throw New NotImplementedException("save_true_template")
    End Function

    Friend Function make_rpa(x As Double, y As Double, radius As Double) As Short
        Throw New NotImplementedException("make_rpa")
    End Function

    Friend Sub dsp_list_screenn()
        Throw New NotImplementedException("dsp_list_screenn")
    End Sub

End Class

Partial Class cad_export
    Friend Sub update_min_max(x As Double, y As Double)
        Throw New NotImplementedException("update_min_max")
    End Sub

    Friend Function MODlayername_for_script(layer As String) As String
        Throw New NotImplementedException("MODlayername_for_script")
    End Function

    Friend Sub do_layer_and_colourr(layer As String, colour As String)
        Throw New NotImplementedException("do_layer_and_colourr")
    End Sub

    Friend Sub do_hatchh(drawstak_index As Integer)
        Throw New NotImplementedException("do_hatchh")
    End Sub

    Friend Sub set_script_elevation_to_zero()
        Throw New NotImplementedException("set_script_elevation_to_zero")
    End Sub

    Friend Sub set_script_elevation_IF_NOT_ZERO(z As Double)
        Throw New NotImplementedException("set_script_elevation_IF_NOT_ZERO")
    End Sub

    Friend Function get_a_linea(text As String, n As Integer) As String
        Throw New NotImplementedException("get_a_linea")
    End Function

    Friend Sub draw_new_xy_array_script(start As Double, endd As Double, height As Double, closed As Boolean, idx As Integer, extra As Double)
        Throw New NotImplementedException("draw_new_xy_array_script")
    End Sub

    Friend Sub draw_new_xy_array_script_SPLINEe(start As Double, endd As Double, height As Double)
        Throw New NotImplementedException("draw_new_xy_array_script_SPLINEe")
    End Sub

    Friend Sub install_a_script_layerr(i As Integer)
        Throw New NotImplementedException("install_a_script_layerr")
    End Sub

End Class

Partial Class map_settings
    Friend Sub load_a_cb(kind As Integer, cb As ComboBox, allow_none As Boolean, start As Integer, a As Boolean, b As Boolean, sel As Integer)
        Throw New NotImplementedException("load_a_cb")
    End Sub

    Friend Sub dsp_collist()
        Throw New NotImplementedException("dsp_collist")
    End Sub

    Friend Sub update_map_settz()
        Throw New NotImplementedException("update_map_settz")
    End Sub

    Friend Sub load_selected_layer()
        Throw New NotImplementedException("load_selected_layer")
    End Sub

    Friend Function do_edit_string(text As String, title As String, mode As Integer) As String
        Throw New NotImplementedException("do_edit_string")
    End Function

    Friend Sub dsp_symylistt()
        Throw New NotImplementedException("dsp_symylistt")
    End Sub

    Friend Sub dsp_functionlist()
        Throw New NotImplementedException("dsp_functionlist")
    End Sub

    Friend Sub clear_funct_framee()
        Throw New NotImplementedException("clear_funct_framee")
    End Sub

    Friend Sub clear_layer_framee()
        Throw New NotImplementedException("clear_layer_framee")
    End Sub

    Friend Sub extract_layers_from_a_mapset(packed As String)
        Throw New NotImplementedException("extract_layers_from_a_mapset")
    End Sub

End Class

Partial Class axon
    Friend Sub do_xyz_menu()
        Throw New NotImplementedException("do_xyz_menu")
    End Sub

    Friend Sub dsp_xyz_list()
        Throw New NotImplementedException("dsp_xyz_list")
    End Sub

    Friend Function return_cb_fieldy(idf As Integer) As String
        Throw New NotImplementedException("return_cb_fieldy")
    End Function

    Friend Sub load_reset_xyz()
        Throw New NotImplementedException("load_reset_xyz")
    End Sub

    Friend Sub do_sel_one_exit()
        Throw New NotImplementedException("do_sel_one_exit")
    End Sub

End Class

Partial Class dxf_form


End Class

Partial Class mod_form
    Friend Function mod_edit_controlar() As Boolean
        Throw New NotImplementedException("mod_edit_controlar")
    End Function

End Class

Partial Class start_io
    Friend Function getv2() As String
        Throw New NotImplementedException("getv2")
    End Function

End Class

Partial Class photo_path_form
End Class

Friend Class io_form
    Inherits Form
    Friend io_tab As New TabControl
End Class

Friend Class pick_formula_command
    Inherits Form
    Friend typak As Integer
End Class

Friend Class edit_combo_form
    Inherits Form
    Friend tb_tb, etb_tb, id_tb, dpf_tb As New TextBox
    Friend as_cb, cop_cb As New CheckBox
    Friend simple_dd_list_rb, multiple_dd_list_rb As New RadioButton
    Friend ec_lb As New ListBox
    Friend doing_sitefield_screen As Boolean
End Class

Friend Class cb_mod_form
    Inherits Form
    Friend tb_tb, etb_tb, id_tb As New TextBox
    Friend doing_sitefield_screen As Boolean
End Class

Friend Class layer_rule_form
    Inherits Form
    Friend tran_rule_string As String
    Friend rule_edit_type As Integer
End Class

Friend Class move_objs
    Inherits Form
End Class

Friend Class import_form
    Inherits Form
End Class

Friend Class export_table
    Inherits Form
End Class

Friend Class export_summary
    Inherits Form
End Class

Friend Class export_text
    Inherits Form
End Class

Friend Class error_control
    Inherits Form
End Class

Friend Class varz
    Inherits Form
End Class

Friend Class adv_mapsett
    Inherits Form
End Class

Friend Class axomedit
    Inherits Form
    Friend atb_tb As New TextBox
    Friend New_kodee, Spec_chaz As Short
    Friend Allow_nothingg, Allow_multiLine, Allow_dropdownn As Boolean
    Friend Idf_index As Integer
    Friend axiom_return_status As Integer
End Class

