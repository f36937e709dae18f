' Saves the form's user preferences to one registry key and reads them back, and holds the helpers
' used around the unlock check: a checksum wrapper and its checker, a scrambling encoder and its
' decoder, and a four-character range check. save_prefz writes the current field values.
' load_prefs reads them through get_prefa, which falls back to the field's current value when
' nothing is stored, so fields must hold their defaults before load_prefs runs. heksum and
' getheksum are inverses, and encrii and decri are inverses when called with the same typ.
' chk_unloked reads kate_unlokk but never sets it.
Option Strict Off
Option Explicit On

Imports System.IO.Ports

Partial Friend Class Form1
	Inherits System.Windows.Forms.Form

#Region "global variables and declartions"

#End Region

#Region "options calls"

	''' <summary>
	''' Writes the preference fields under value names that load_prefs reads back with the same
	''' spelling. All the writes go to one key path, which dec_ts computes from the same literal on
	''' each call. Registry.SetValue creates the key if it is missing.
	''' </summary>
	Private Sub save_prefz()
        ' unlock_key gets a fixed literal rather than a field. It is the same literal that
        ' chk_unloked passes to dec_ts for its message text.
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "unlock_key", "R" & ChrW(127) & "ewcumx}.usowgjumcnq")
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "axiom_cb_size", axiom_cb_size)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "opt_dxf", opt_dxf)
        ' Several value names differ from their field names, for example hide_sbars for
        ' hide_sbarzz. The two must match only between this method and load_prefs, so changing a
        ' value name in one of them alone orphans the stored value.
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "hide_sbars", hide_sbarzz)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "hide_listTBAR", hide_listTBAR)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dxf_bp", dxf_bp)
        ' main_wind_color is written only when kate_bypass is True, and the value written is
        ' kate_bypass itself. A False flag therefore never overwrites a value stored earlier.
        If kate_bypass Then
            My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "main_wind_color", kate_bypass)
        End If
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "export_summ_zero", export_summ_zero)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "snap_mode_user_prefff_E", snap_mode_user_prefff_E)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "snap_mode_user_prefff_C", snap_mode_user_prefff_C)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "custom_photo_path", custom_photo_pathhh)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "photo_folder_user", photo_folder_user)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "edit_map_screen_NOredisp_flagg", edit_map_screen_NOredisp_flagg)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "hide_readout", hide_readoutt)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "first_column_width", first_column_width)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "gps_port_name", gps_port_name)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "gps_conv_mode", gps_conv_mode)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "gps_store_mode", gps_store_modee)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "hide_MAPerror", hide_MAPerror)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "dxf_line_width", dxf_line_width)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "filter_current", current_import_filter)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "efilter_current", current_export_filterr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "header_export_filter", header_export_filter)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "ignore_io_shortcut_menu", ignore_io_shortcut_menu)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "show_grid", Show_gridd)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "default_template_path", default_template_path)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "default_database_path", default_database_pathh)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "default_tableimage_path", default_tableimage_path)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "default_tablefile_name", default_tablefile_name)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "export_arborcad_script_path", export_arborcad_script_patha)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "export_arborcad_dxf_path", export_arborcad_dxf_patha)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "draw_map_first", draw_map_first)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "system_work_path", system_work_path)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "show_zoom_window", show_zoom_window)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "show_zoom_window_location", show_zoom_window_location)
        ' The value name is spelled edit_field_sze here and in load_prefs, and both spellings must
        ' stay the same.
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "edit_field_sze", edit_field_sizerr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "excel_mult_mode_char", excel_mult_mode_charr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "axomedit_font", axomedit_font)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "axomedit_max", axomedit_maxx)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "axomtable_max", axomtable_maxx)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "axomedit_w", axomedit_w)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "axomedit_h", axomedit_h)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "show_kb", show_kbb)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "map_colour", map_colourr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "use_map_colour", use_map_colourr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "use_map_slinetype", use_map_slinetype)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "use_black_bg", use_black_bggg)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "osnap_flag", osnap_flag)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "osnap_val", osnap_val)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "hide_dxf_hatch", hide_dxf_hatch)
        ' The grid size and grid font size are stored from the *_large and *_larger fields under
        ' shorter value names.
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "grid_size", grid_size_large)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "grid_font_size", grid_font_size_larger)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "install_script_layers", install_script_layerz)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "smult_val", smult_val)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "smult_flaga", smult_flaga)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "mtext_flag", mtextt_flagg)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "mtextb_flag", mtextb_flagg)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "symOL_flagg", symOL_flagg)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "photo_flag", photo_flag)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "sketch_flag", sketch_flag)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "rpa_flag", rpa_flag)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "menu_sidebar_show", menu_sidebar_show)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "Mrpa_layer", Mrpa_layer)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "Mrpa_col", Mrpa_coll)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "Mrpa_aci", Mrpa_aci)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "Mrpa_width", Mrpa_width)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "geometry_layer", geometry_layerr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "geometry_scr_colr", geometry_scr_colr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "geometry_cad_colr", geometry_cad_colr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "geometry_aci", geometry_aci)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "geometry_width", geometry_width)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "geometry_lw", geometry_lww)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "Annon_export_layer_name", Annon_export_layer_namee)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "Annon_export_scr_colr", Annon_export_scr_colrr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "Annon_export_cad_colr", Annon_export_cad_colr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "Annon_export_aci", Annon_export_aci)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "Annon_export_lw", Annon_export_lw)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "photo_layer_name", photo_layer_name)
        ' This value name carries the doubled r while the field does not. load_prefs reads the
        ' same doubled-r name.
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "photo_export_scr_colrr", photo_export_scr_colr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "photo_export_cad_colr", photo_export_cad_colr)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "photo_export_aci", photo_export_acii)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "photo_export_lw", photo_export_lw)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "grid_col", grid_coll)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "cad_export_single_layer_name", cad_export_single_layer_namee)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "hide_textbackg", hide_textbackg)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "stylus_active", stylus_active)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "header_stat", header_stat)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "orient_hoz", orient_hoz)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "win_1_stat", win_1_stat)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "win_2_stat", win_2_stat)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "win_3_stat", win_3_stat)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "mwin_1_stat", mwin_1_stat)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "mwin_2_stat", mwin_2_stat)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "mwin_3_stat", mwin_3_stat)
        ' These six percentages are written and read as a group with the two- and three-region
        ' window state fields just above.
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "scrn_list_2sr_percentage", scrn_list_2sr_percentage)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "scrn_edit_2sr_percentage", scrn_edit_2sr_percentage)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "scrn_map_2sr_percentage", scrn_map_2sr_percentage)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "scrn_list_3sr_percentage", scrn_list_3sr_percentage)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "scrn_edit_3sr_percentage", scrn_edit_3sr_percentage)
        My.Computer.Registry.SetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), "scrn_map_3sr_percentage", scrn_map_3sr_percentage)
    End Sub

    ''' <summary>
    ''' Reads back the values save_prefz writes, under the same names. A value not stored yet
    ''' leaves the default set before this runs. unlock_key and main_wind_color are not read back.
    ''' </summary>
    Friend Sub load_prefs()
        ' get_prefa returns Object. Because Option Strict is Off, each assignment converts the
        ' result to the field's type at run time, so a stored value that cannot convert raises an
        ' error at that line.
        axiom_cb_size = get_prefa("axiom_cb_size", axiom_cb_size)
        opt_dxf = get_prefa("opt_dxf", opt_dxf)
        hide_sbarzz = get_prefa("hide_sbars", hide_sbarzz)
        hide_listTBAR = get_prefa("hide_listTBAR", hide_listTBAR)
        dxf_bp = get_prefa("dxf_bp", dxf_bp)
        export_summ_zero = get_prefa("export_summ_zero", export_summ_zero)
        snap_mode_user_prefff_E = get_prefa("snap_mode_user_prefff_E", snap_mode_user_prefff_E)
        snap_mode_user_prefff_C = get_prefa("snap_mode_user_prefff_C", snap_mode_user_prefff_C)
        custom_photo_pathhh = get_prefa("custom_photo_path", custom_photo_pathhh)
        photo_folder_user = get_prefa("photo_folder_user", photo_folder_user)
        edit_map_screen_NOredisp_flagg = get_prefa("edit_map_screen_NOredisp_flagg", edit_map_screen_NOredisp_flagg)
        hide_readoutt = get_prefa("hide_readout", hide_readoutt)
        first_column_width = get_prefa("first_column_width", first_column_width)
        gps_port_name = get_prefa("gps_port_name", gps_port_name)
        gps_conv_mode = get_prefa("gps_conv_mode", gps_conv_mode)
        gps_store_modee = get_prefa("gps_store_mode", gps_store_modee)
        hide_MAPerror = get_prefa("hide_MAPerror", hide_MAPerror)
        dxf_line_width = get_prefa("dxf_line_width", dxf_line_width)
        current_import_filter = get_prefa("filter_current", current_import_filter)
        current_export_filterr = get_prefa("efilter_current", current_export_filterr)
        header_export_filter = get_prefa("header_export_filter", header_export_filter)
        ignore_io_shortcut_menu = get_prefa("ignore_io_shortcut_menu", ignore_io_shortcut_menu)
        Show_gridd = get_prefa("show_grid", Show_gridd)
        default_template_path = get_prefa("default_template_path", default_template_path)
        default_database_pathh = get_prefa("default_database_path", default_database_pathh)
        default_tableimage_path = get_prefa("default_tableimage_path", default_tableimage_path)
        default_tablefile_name = get_prefa("default_tablefile_name", default_tablefile_name)
        export_arborcad_script_patha = get_prefa("export_arborcad_script_path", export_arborcad_script_patha)
        export_arborcad_dxf_patha = get_prefa("export_arborcad_dxf_path", export_arborcad_dxf_patha)
        draw_map_first = get_prefa("draw_map_first", draw_map_first)
        system_work_path = get_prefa("system_work_path", system_work_path)
        show_zoom_window = get_prefa("show_zoom_window", show_zoom_window)
        show_zoom_window_location = get_prefa("show_zoom_window_location", show_zoom_window_location)
        edit_field_sizerr = get_prefa("edit_field_sze", edit_field_sizerr)
        excel_mult_mode_charr = get_prefa("excel_mult_mode_char", excel_mult_mode_charr)
        axomedit_font = get_prefa("axomedit_font", axomedit_font)
        axomedit_maxx = get_prefa("axomedit_max", axomedit_maxx)
        axomtable_maxx = get_prefa("axomtable_max", axomtable_maxx)
        axomedit_w = get_prefa("axomedit_w", axomedit_w)
        axomedit_h = get_prefa("axomedit_h", axomedit_h)
        show_kbb = get_prefa("show_kb", show_kbb)
        ' Unlike the other calls, this one does not fall back to the field's current value. When
        ' map_colour is not stored, map_colourr becomes the text form of Color.Black.ToArgb, which
        ' is "-16777216".
        map_colourr = get_prefa("map_colour", Color.Black.ToArgb.ToString)
        use_map_colourr = get_prefa("use_map_colour", use_map_colourr)
        use_map_slinetype = get_prefa("use_map_slinetype", use_map_slinetype)
        use_black_bggg = get_prefa("use_black_bg", use_black_bggg)
        osnap_flag = get_prefa("osnap_flag", osnap_flag)
        osnap_val = get_prefa("osnap_val", osnap_val)
        hide_dxf_hatch = get_prefa("hide_dxf_hatch", hide_dxf_hatch)
        grid_size_large = get_prefa("grid_size", grid_size_large)
        grid_font_size_larger = get_prefa("grid_font_size", grid_font_size_larger)
        install_script_layerz = get_prefa("install_script_layers", install_script_layerz)
        smult_val = get_prefa("smult_val", smult_val)
        smult_flaga = get_prefa("smult_flaga", smult_flaga)
        mtextt_flagg = get_prefa("mtext_flag", mtextt_flagg)
        mtextb_flagg = get_prefa("mtextb_flag", mtextb_flagg)
        symOL_flagg = get_prefa("symOL_flagg", symOL_flagg)
        photo_flag = get_prefa("photo_flag", photo_flag)
        sketch_flag = get_prefa("sketch_flag", sketch_flag)
        rpa_flag = get_prefa("rpa_flag", rpa_flag)
        menu_sidebar_show = get_prefa("menu_sidebar_show", menu_sidebar_show)
        Mrpa_layer = get_prefa("Mrpa_layer", Mrpa_layer)
        Mrpa_coll = get_prefa("Mrpa_col", Mrpa_coll)
        Mrpa_aci = get_prefa("Mrpa_aci", Mrpa_aci)
        Mrpa_width = get_prefa("Mrpa_width", Mrpa_width)
        geometry_layerr = get_prefa("geometry_layer", geometry_layerr)
        geometry_scr_colr = get_prefa("geometry_scr_colr", geometry_scr_colr)
        geometry_cad_colr = get_prefa("geometry_cad_colr", geometry_cad_colr)
        geometry_aci = get_prefa("geometry_aci", geometry_aci)
        geometry_width = get_prefa("geometry_width", geometry_width)
        geometry_lww = get_prefa("geometry_lw", geometry_lww)
        Annon_export_layer_namee = get_prefa("Annon_export_layer_name", Annon_export_layer_namee)
        Annon_export_scr_colrr = get_prefa("Annon_export_scr_colr", Annon_export_scr_colrr)
        Annon_export_cad_colr = get_prefa("Annon_export_cad_colr", Annon_export_cad_colr)
        Annon_export_aci = get_prefa("Annon_export_aci", Annon_export_aci)
        Annon_export_lw = get_prefa("Annon_export_lw", Annon_export_lw)
        photo_layer_name = get_prefa("photo_layer_name", photo_layer_name)
        photo_export_scr_colr = get_prefa("photo_export_scr_colrr", photo_export_scr_colr)
        photo_export_cad_colr = get_prefa("photo_export_cad_colr", photo_export_cad_colr)
        photo_export_acii = get_prefa("photo_export_aci", photo_export_acii)
        photo_export_lw = get_prefa("photo_export_lw", photo_export_lw)
        grid_coll = get_prefa("grid_col", grid_coll)
        cad_export_single_layer_namee = get_prefa("cad_export_single_layer_name", cad_export_single_layer_namee)
        hide_textbackg = get_prefa("hide_textbackg", hide_textbackg)
        stylus_active = get_prefa("stylus_active", stylus_active)
        header_stat = get_prefa("header_stat", header_stat)
        orient_hoz = get_prefa("orient_hoz", orient_hoz)
        win_1_stat = get_prefa("win_1_stat", win_1_stat)
        win_2_stat = get_prefa("win_2_stat", win_2_stat)
        win_3_stat = get_prefa("win_3_stat", win_3_stat)
        mwin_1_stat = get_prefa("mwin_1_stat", mwin_1_stat)
        mwin_2_stat = get_prefa("mwin_2_stat", mwin_2_stat)
        mwin_3_stat = get_prefa("mwin_3_stat", mwin_3_stat)
        scrn_list_2sr_percentage = get_prefa("scrn_list_2sr_percentage", scrn_list_2sr_percentage)
        scrn_edit_2sr_percentage = get_prefa("scrn_edit_2sr_percentage", scrn_edit_2sr_percentage)
        scrn_map_2sr_percentage = get_prefa("scrn_map_2sr_percentage", scrn_map_2sr_percentage)
        scrn_list_3sr_percentage = get_prefa("scrn_list_3sr_percentage", scrn_list_3sr_percentage)
        scrn_edit_3sr_percentage = get_prefa("scrn_edit_3sr_percentage", scrn_edit_3sr_percentage)
        scrn_map_3sr_percentage = get_prefa("scrn_map_3sr_percentage", scrn_map_3sr_percentage)
    End Sub

    ''' <summary>
    ''' One stored preference, or dflt when it is not stored. A String never comes back Nothing.
    ''' </summary>
    Private Function get_prefa(ByVal nam As String, ByVal dflt As Object) As Object
        ' The third argument is Nothing, so GetValue yields Nothing both when the key does not
        ' exist and when the value name is missing under it.
        Dim yobj As Object = My.Computer.Registry.GetValue(dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4"), nam, Nothing)
        ' A missing value falls back to the caller's current value.
        If yobj Is Nothing Then yobj = dflt
        ' If the caller's value is also Nothing, an empty string is returned instead.
        If yobj Is Nothing Then yobj = ""
        Return yobj
    End Function

#End Region

#Region "UNLOCK FUNCTIONS"

    ''' <summary>
    ''' Returns kate_unlokk. When it is not True, it first shows a critical message box whose text
    ''' and title come from dec_ts applied to fixed literals, then returns False.
    ''' </summary>
    Friend Function chk_unloked() As Boolean
		If kate_unlokk = True Then
			chk_unloked = True
		Else
            MsgBox(dec_ts("R" & ChrW(127) & "ewcumx}.usowgjumcnq"), MsgBoxStyle.Critical, dec_ts("Gir|}" & ChrW(129) & "wvcumx}.M|si"))
            chk_unloked = False
        End If
    End Function

    ''' <summary>
    ''' Checks and strips the two check characters that heksum adds. For example, "3AB2" has inner
    ''' sum 65+66=131, whose low six bits are 3 ("3") and bits six and seven are 2 ("2"), so it
    ''' returns "AB". A string whose checks do not match returns "". The input needs at least one
    ''' character, because Asc of an empty string raises an error.
    ''' </summary>
    Friend Function getheksum(ByVal asava As String) As String
        ' The first and last characters carry the check values as offsets from 48, the code of
        ' "0".
        Dim heks1s As Int32 = Asc(Mid(asava, 1, 1)) - 48
        Dim heks2s As Int32 = Asc(Mid(asava, Len(asava), 1)) - 48
        Dim repx As UInt32
        Dim heks43 As UInt32 = 0
        Dim heks44 As UInt32 = Len(asava) - 1
        repx = 2
        ' Sums the character codes between the first and last characters, positions 2 to Len-1,
        ' the same characters heksum summed.
        Do While repx <= heks44
            heks43 = heks43 + (Asc(Mid(asava, repx, 1)))
            repx = repx + 1
        Loop
        repx = heks43
        ' The low six bits, 0 to 63, must equal the first character's offset.
        heks43 = heks43 And 63
        ' Masking with 252 and shifting right by 6 keeps only bits six and seven, giving 0 to 3.
        ' This must equal the last character's offset.
        repx = repx And 252
        repx = repx >> 6
        If heks1s <> heks43 Then Return ""
        If heks2s <> repx Then Return ""
        ' On a match, returns the inner text with both check characters removed.
        Return Mid(asava, 2, Len(asava) - 2)
    End Function

    ''' <summary>
    ''' Wraps the text in two check characters built from the sum of its character codes. For
    ''' example, "AB" sums to 131, and 131 And 63 = 3 gives "3", while (131 And 252) &gt;&gt; 6 = 2
    ''' gives "2", producing "3AB2". getheksum reverses this.
    ''' </summary>
    Friend Function heksum(ByVal asava As String) As String
        ' Empty input is returned unchanged, with no check characters added.
        If asava = "" Then Return ""
        Dim repx As UInt32
        Dim shtum As UInt32
        Dim heks2s As UInt32
        repx = 1
        shtum = 0
        heks2s = Len(asava)
        Do While repx <= heks2s
            shtum = shtum + (Asc(Mid(asava, repx, 1)))
            repx = repx + 1
        Loop
        repx = shtum
        shtum = shtum And 63
        repx = repx And 252
        repx = repx >> 6
        ' The leading character is 48 plus 0 to 63, and the trailing character is 48 plus 0 to 3.
        asava = Chr(shtum + 48) + asava + Chr(repx + 48)
        Return asava
    End Function

    ''' <summary>
    ''' Recovers the short text that encrii hid inside a longer string. typ 0 reads 10 characters
    ''' from a 40-character string, and any other typ reads 37 characters from 150. A wrong input
    ''' length, or a character whose code would fall below zero, returns "".
    ''' </summary>
    Friend Function decri(ByVal typ As Int16, ByVal nsava As String) As String
        Dim dlugosc As Int16 = 37
        Dim dlug As Int16 = 150
        If typ = 0 Then
            dlugosc = 10
            dlug = 40
        End If
        ' Only inputs of exactly the encoded length for this typ are accepted.
        If Len(nsava) <> dlug Then Return ""
        Dim i As Int32 = 0
        Dim zak As Int16 = 1
        Dim strunk As Int16 = 0
        Dim chnum As Int32 = 0
        Dim posi1 As Int32 = 2
        Dim asava As String = ""
        For i = 1 To dlugosc
            ' strunk starts at 0, so the first read is at position 2. This matches the position
            ' where encrii writes its first character.
            posi1 = posi1 + strunk
            If posi1 > dlug + 5 Then Return ""
            ' Each hidden character was stored with the previous plain character's low five bits
            ' added, or 1 for the first. Subtracting zak undoes that.
            chnum = Asc(Mid(nsava, posi1, 1))
            chnum = chnum - zak
            If chnum < 0 Then Return ""
            asava = asava & Chr(chnum)
            ' The next offset and step are taken from the character just decoded, in the same
            ' order encrii uses. For example, "A" (65) gives zak 1 and a step of 2. Changing
            ' either rule here without changing it in encrii breaks decoding.
            zak = CShort(chnum And 31)
            strunk = CShort((chnum And 3) + 1)
        Next
        Return asava
    End Function

    ''' <summary>
    ''' Hides a fixed-length text inside a longer string of random filler. typ 0 hides 10 characters
    ''' in 40, and any other typ hides 37 in 150. Input of any other length returns "". The filler
    ''' is random, so repeated calls give different outputs that decri decodes to the same text.
    ''' </summary>
    Friend Function encrii(ByVal typ As Int16, ByVal asava As String) As String
        Dim dlugosc As Int16 = 37
        Dim dlug As Int16 = 150
        If typ = 0 Then
            dlugosc = 10
            dlug = 40
        End If
        ' The step size is at most 4, so the last write falls at position 2+9*4=38 of 40, or
        ' 2+36*4=146 of 150, which keeps the output length fixed.
        If Len(asava) <> dlugosc Then Return ""
        Dim i As Int32 = 0  ' Loop counter.
        Dim zak As Int16 = 1
        Dim strunk As Int16 = 0
        Dim chnum As Int32 = 0
        Dim nsava As String = ""
        Dim posi1 As Int32 = 2
        ' Random.Next excludes its upper bound, so the filler codes run from 33 to 119.
        Dim rndq As New Random()
        For i = 1 To dlug
            chnum = rndq.Next(33, 120)
            ' Positions divisible by four get 48 plus the position's low six bits instead of a
            ' random code. The data writes below may overwrite some of these.
            If (i And 3) = 0 Then chnum = 48 + (i And 63)
            nsava = nsava & Chr(chnum)
        Next
        ' Writes each character at posi1 with zak added, starting at position 2 with zak 1. Then
        ' it sets zak to the character's low five bits and moves 1 to 4 places on, from its low
        ' two bits. For example, "A" (65) is written at position 2 as "B", and the next character
        ' goes at position 4 with 1 added.
        For i = 1 To Len(asava)
            chnum = Asc(Mid(asava, i, 1))
            strunk = CShort((chnum And 3) + 1)
            Mid(nsava, posi1, 1) = Chr(chnum + zak)
            zak = CShort(chnum And 31)
            posi1 = posi1 + strunk
        Next
        Return nsava
    End Function

    ''' <summary>
    ''' Checks that each of the first four characters of gf, taken as its code minus 33, falls in a
    ''' fixed range. Any value out of range returns False. gf must have at least four characters,
    ''' because Asc of the empty string that Mid returns past the end raises an error.
    ''' </summary>
    Private Function chk_err_date_hs(ByVal gf As String) As Boolean
        ' The first character must map to 0 through 31, and the second, below, to 0 through 12.
        Dim dz As Int32 = Asc(Mid(gf, 1, 1)) - 33
        If dz < 0 Then Return False
        If dz > 31 Then Return False
        dz = Asc(Mid(gf, 2, 1)) - 33
        If dz < 0 Then Return False
        If dz > 12 Then Return False
        ' The third character's offset is added to 2014 and must give 2014 through 3000.
        dz = Asc(Mid(gf, 3, 1)) - 33 + 2014
        If dz < 2014 Then Return False
        If dz > 3000 Then Return False
        dz = Asc(Mid(gf, 3, 1)) - 33
        If dz < 0 Then Return False
        If dz > 23 Then Return False
        ' The fourth character must map to 0 through 59.
        dz = Asc(Mid(gf, 4, 1)) - 33
        If dz < 0 Then Return False
        If dz > 59 Then Return False
        Return True
    End Function

#End Region


End Class
