Partial Module main_modw
    ''' <summary>
    ''' Module fields are Shared by nature: there is one copy for the whole program, visible across
    ''' the assembly through Friend.
    ''' </summary>
    Friend circy_count As Integer
    Friend family_countt As Integer
    Friend SW_loopar As Short
    Friend Const progid As String = "AX9"
    Friend Const progvsrrr As String = "407"
    ''' <summary>
    ''' Private fields here are module-level, so they keep their values between calls and are shared
    ''' by every routine in main_modw; nothing in this file resets them.
    ''' </summary>
    Private UDL_doing_sv As String
    Private UDL_mik_sta As Integer
    Private UDL_mik_count As Integer
    Private UDL_counta3 As Integer
    Private ULS_nik As String
    Private ULS_counta3 As Integer
    Private RLS_counta3 As Integer
    Private UFU_xyz_field_present As Boolean
    Private UFU_counta3 As Integer
    Private UFU_loj As Integer
    Private UFU_cas2 As Integer
    Private UFU_roun As Short
    Private UFU_do_just_circle As Boolean
    Private UFU_ret As Short
    Private UFU_disp_type As Short
    Private UFU_sidea As Integer
    Private UFU_clip_val As Single
    Private UFU_start_flag As Boolean
    Private UFU_x_bgap As Double
    Private UFU_x_sgap As Double
    Private UFU_rat As Double
    Private UFU_vgap As Double
    Private UFU_new_gap As Double
    Private UFU_gp_intg As Integer
    Private UFU_doing_sobj As Boolean
    Private UFU_doing_mobjj As Boolean
    Private UFU_doing_mline As Boolean
    Private UFU_doing_glob As Boolean
    Private UFU_hik As Short
    Private UFU_lowest As Single
    Private UFU_lowest_index As Short
    Private UFU_ako As Integer
    Private UFU_kount As Integer
    Private UFU_dis_layer As String
    Private UFU_dis_colour As String
    Private UFU_kxi As Integer
    Private UFU_ki As Integer
    Private UFU_draw_error_subcode As Short
    Private UFU_txt As String
    Private UFU_multa As Single
    Private UFU_some_thing_plotted As Boolean
    Private UFU_genflag As Boolean
    Private UFU_formula_safety_waiting_to_calculate As Boolean
    Private UFU_formula_safety_hold_status As Integer
    Private UFU_formula_safety_something_happenedd As Boolean
    Private UFU_faili As Boolean
    Private UFU_jas As Short
    Private UFU_cyl_vol As Single
    Private UFU_cyl2_vol As Single
    Private UFU_topcone_vol As Single
    Private UFU_crown_hgt As Single
    Private UFU_percy_hgt_to_bott_champfer As Single
    Private UFU_percy_hgt_to_top_champfer As Single
    Private UFU_percy_wid_of_top_champfer As Single
    Private UFU_percy_chamfer_hgt As Single
    Private UFU_percy_trapeze_hgt As Single
    Private UFU_percy_top_hgt As Single
    Private UFU_axount As Integer
    Private UFU_sim_index As Integer
    Private GFIFN_cas As Integer
    Private CNSIL_pee As Short
    Private CNSIL_bun As Boolean
    Private GTXOARFTEA_rank As Double
    Private GTXOARFTEA_radiuz As Double
    Private DES_maxalength As Integer
    Private DES_es_optbut_width As Integer
    Private DES_es_bigcontrol_tit_height As Integer
    Private DES_es_bigcontrol_txt_height As Integer
    Private DES_es_control_txt_height As Integer
    Private DES_es_control_txt_height_overload As Integer
    Private DES_es_title_width As Integer
    Private DES_es_control_width As Integer
    Private DES_es_basic_control_height As Integer
    Private DES_es_ms_control_height As Integer
    Private DES_es_ms_control_reducedheightt As Integer
    Private DES_es_bigtext_control_height As Integer
    Private DES_extra_y_inc As Integer
    Private DES_cas As Integer
    ''' <summary>
    ''' Until assigned this holds Color.Empty, whose alpha is 0, so drawing with it shows nothing.
    ''' </summary>
    Private DES_gpc As System.Drawing.Color
    Private DES_kontrol_txt_hgtt As Integer
    Private DES_row_control_lab_hgt As Integer
    Private DES_kontexttt As String
    Private DES_do_a_overflow_txt As Short
    Private DES_es_column_runna_x As Integer
    Private DES_es_control_runna_y As Integer
    Private DES_fm As Integer
    Private DES_kul As Integer
    Private DES_bar_hgt As Integer
    Private DES_legal_image As Boolean
    Private DES_field_ima_rect As System.Drawing.Rectangle
    Private DES_mid_x As Integer
    Friend polycircle_snap_total As Integer
    Friend sizeoftext As Drawing.Size
    '---------------------------------------------------------------------------------
    Friend Const C_geometry_layerr As String = "Axciscape_Sketch_lines"
    ''' <summary>
    ''' "7" is an AutoCAD Colour Index value, drawn white on a dark background and black on a light
    ''' one.
    ''' </summary>
    Friend Const C_geometry_aci As String = "7"
    Friend Const C_geometry_lww As String = "default"

    '---------------------------------------------------------------------------------

    Friend Const C_photo_layer_name As String = "Arb_Photo_locations"
    Friend Const C_photo_export_aci As String = "7"
    Friend Const C_photo_export_lw As String = "default"

    Friend Const C_Annon_export_layer_namee As String = "Arb_Survey_Annotation"
    Friend Const C_Annon_export_aci As String = "7"
    Friend Const C_Annon_export_lw As String = "default"
    Friend Photo_field_count As Integer
    ''' <summary>
    ''' Rectangles start as all zeros, and Contains on a zero-size rectangle is always False, so
    ''' these hit areas match nothing until they are assigned.
    ''' </summary>
    Friend Photo_field_del_rectt As Rectangle
    Friend Photo_field_open_rect As Rectangle
    Friend Photo_field_up_rect As Rectangle
    Friend Photo_field_down_rect As Rectangle
    ''' <summary>
    ''' Bitmap and Graphics hold GDI+ handles until Dispose. Assigning new objects here without
    ''' disposing the old ones leaves those handles allocated until finalization.
    ''' </summary>
    Friend c_bitt As Bitmap
    Friend c_gra As Graphics
    Friend myPortt As Array
    Friend Latitude_doublee As Double
    Friend Longitude_double As Double
    ''' <summary>
    ''' Each raw field holds either longitude/latitude or easting/northing, as the names say. The
    ''' value alone does not record which, so the reader must know the source.
    ''' </summary>
    Friend gps_raw_longitude_or_easting_BP As Double
    Friend gps_raw_latitude_or_northing_BP As Double
    Friend gps_raw_longitude_or_eastingg As Double

    Friend gps_raw_latitude_or_northing As Double
    ''' <summary>
    ''' The zone is text so it can carry the latitude band letter alongside the number, for example
    ''' "30U".
    ''' </summary>
    Friend gps_UTMzoner As String
    ''' <summary>
    ''' Grid coordinates are Double because Single keeps only 24 significant bits. Between 524,288
    ''' and 1,048,576 its steps are 0.0625, so an easting such as 530,000.37 would round to
    ''' 530,000.375 and lose centimetres.
    ''' </summary>
    Friend gps_OSeasting As Double
    Friend gps_OSnorthing As Double
    Friend gps_UTMeasting As Double
    Friend gps_UTMnorthing As Double
    Friend satellites As Short
    Private side_a As Double
    Private side_b As Double
    Private side_c As Double
    Friend Const read_gps_fail_counter_reset_count As Short = 5

    Private SB_repack_line_count As Integer
    Friend got_grid As Integer
    Friend grid_count As Short
    Friend grid_metx As Single
    Friend grid_mety As Single
    Friend grid_pick_x_start As Single
    Friend grid_pick_inc As Single
    Friend grid_pick_y_start As Single

    Friend grid_coll As Integer
    Friend export_layer_colour_fail As Boolean
    Friend export_entity_colour_faill As Boolean

    Friend Const stylus_offset As Integer = 70
    Friend stylus_start_x As Single
    Friend stylus_start_y As Single
    Friend gp_int_1 As Integer
    Friend gp_int_2 As Integer
    Friend gp_int_3 As Integer
    Friend gp_boolean As Boolean
    Friend nest_tally_count As Integer
    Friend resource_index As Integer
    Friend resource_zz1_stat As Boolean
    Friend resource_zz1 As Single

    Friend resource_zz2_stat As Boolean
    Friend resource_zz2 As Single
    ''' <summary>
    ''' One Byte per channel limits each value to 0–255, the same range Color.FromArgb accepts for
    ''' red, green and blue.
    ''' </summary>
    Friend rr As Byte
    Friend gg As Byte
    Friend bb As Byte
    Friend pview_x As Double
    Friend pview_y As Double

    Friend scroll_start_xx As Single
    Friend scroll_start_yy As Single
    Friend data_off_screen As Boolean
    Friend map_off_screen As Boolean

    'interface
    Friend juga As mod_form

    '---------------------------------------------------------------
    '----------------------------------------------------------------------------------

    Friend sr As System.IO.StreamReader
    Friend sw As System.IO.StreamWriter
    Friend m_bit_width As Integer
    Friend m_bit_height As Integer
    Friend screen_width_halff As Integer
    Friend screen_height_halff As Integer
    Friend run_vx As Double
    Friend run_vy As Double
    Friend run_vz As Double
    'drawing related
    Friend tot_ents_drawn_count As Integer
    Friend ents_drawn_counta As Integer
    Friend left_scrn As Double
    Friend rght_scrn As Double
    Friend top_scrn As Double
    Friend bot_scrn As Double
    Friend nx1 As Single
    Friend ny1 As Single
    Friend nw1 As Single
    Friend nh1 As Single
    Friend view_xx As Double
    Friend view_yy As Double
    Friend got_map_tt As Short
    Friend got_map_xx As Double
    Friend got_map_yy As Double
    Friend got_map_z As Double
    Friend got_map_diar As Double
    Friend got_map_layINDEX As Integer
    ''' <summary>
    ''' Full circle in radians, 2 * 3.141592653589793.
    ''' </summary>
    Friend Const pi_2 As Double = 6.283185307179586
    ''' <summary>
    ''' Radians per degree (pi_2 / 360). Multiply degrees by it to get radians and divide radians by
    ''' it to get degrees, e.g. 90 * one_degree = 1.5707963267948966.
    ''' </summary>
    Friend Const one_degree As Double = 0.017453292519943295 '(pi_2 / 360)
    Friend pixel_x As Double
    Friend pixel_y As Double
    '----------------------------------------------------------------

    'display
    Friend anno_statc As Short
    Friend anno_tsize As Single
    Friend anno_txta As System.Drawing.Font
    Friend pb_txta As System.Drawing.Font
    Friend Const dashe As String = "--------------"
    ''' <summary>
    ''' Prefix for file-error messages; by its own wording, the text Windows returns is meant to
    ''' follow it.
    ''' </summary>
    Friend Const winmess As String = "A File Error has occurred. Windows has returned the following message:"

    Private seq_visited_count As Integer
    Private get_snum As Short
    '--------------------------------------------------------------------------------------


    '-----------------------------------Constants,variables and types---------------------------------------------------------------    
    Friend Const app_namee As String = "AxciScape"
    Friend Const app_ws As String = "AxciScape_Work_Space"

    '-------------------------------------------------------------------------------
    'main forms
    Friend e_gra As System.Drawing.Graphics
    Friend e_bit As System.Drawing.Bitmap
    '-------------------------------------------------------------------
    Friend Const uki1 As String = "Y:E"
    '----------------------------------------------------------------------------

    'varztank and main
    Friend clm_field As Integer
    Friend row_line As Integer
    Friend row_tally_y As Integer
    Friend clm_tally_x As Integer
    Friend clm_cell_width As Integer
    Friend drawRect As Rectangle
    Friend drawRect2 As Rectangle
    Friend Const demon As Integer = 13954456
    Friend kate_overide_date As DateTime
    Friend Const uki As String = "GFY"

    '-------------------------------------------------------------------------------
    Friend work_map_x1 As Double
    Friend work_map_x2 As Double
    Friend work_map_y1 As Double
    Friend work_map_y2 As Double
    Friend bitmap_map_x11 As Double
    Friend bitmap_map_x2 As Double
    Friend bitmap_map_y1 As Double
    Friend bitmap_map_y2 As Double
    Friend data_map_x1 As Double
    Friend data_map_x2 As Double
    Friend data_map_y1 As Double
    Friend data_map_y2 As Double
    Friend dxf_map_x1 As Double
    Friend dxf_map_x2 As Double
    Friend dxf_map_y1 As Double
    Friend dxf_map_y2 As Double
    Friend get_true_or_field_value_return_typee As Short
    Friend get_true_or_field_value_return_double As Double
    Friend get_true_or_field_value_return_string As String
    Friend gp_return_text As String
    Friend gp_bool_flag As Boolean
    Friend px1 As Double
    Friend px2 As Double
    Friend py1 As Double
    Friend py2 As Double
    Friend pz1 As Double
    Friend pz2 As Double
    Friend sx1 As Single
    Friend sx2 As Single
    Friend sy1 As Single
    Friend sy2 As Single
    Friend xx1 As Double
    Friend yy1 As Double
    Friend zz1 As Double
    Friend xx2 As Double
    Friend yy2 As Double
    Friend zz2 As Double
    Friend scale_x1 As Double
    Friend scale_y1 As Double
    Friend scale_x2 As Double
    Friend scale_y2 As Double
    Friend scale_x3 As Double
    Friend scale_y3 As Double
    Friend scale_x4 As Double
    Friend scale_y4 As Double

    Friend map_bitmap As System.Drawing.Image
    Friend map_bitmap_basepointSET_or_moved As Boolean
    Friend map_bitmap_rect As Rectangle

    Friend get_targ_data_return As Short
    Friend get_targ_data_data As String
    Friend getavalue As Double
    Friend VARZTEMPval As String
    Friend VARZTEMPmoda As Short
    Friend Nincursion_count As Short
    Friend GNincursion_count As Short

    Friend geometry_scr_colr As Integer
    Friend geometry_cad_colr As Integer
    Friend Mrpa_coll As Integer

    Friend Const uki2 As String = "[Y2"
    Friend formula_math2_count As Integer
    Friend formula_math_count As Integer
    Friend formula_if1_count As Integer
    Friend formula_if2_count As Integer
    Friend formula_list_count As Integer
    Friend formula_calc_index As Integer
    Friend formula_calc_sub As String
    Friend unload_pt As String
    Friend unload_mt As String
    Friend unload_vt As String
    Friend unpack_svr_marked As Boolean
    Friend unpack_svr_disabled As Boolean
    Friend unpack_svr_mtypa_NOT_FIELDS As Short
    Friend unpack_svr_xyz_NOT_FIELDSs As String
    Friend unpack_svr_ima_NOT_FIELDS As String
    Friend DXFS_nik As String
    Friend DXFS_countax As Integer


    Friend Annon_export_scr_colrr As Integer
    Friend Annon_export_cad_colr As Integer

    Friend photo_export_scr_colr As Integer
    Friend photo_export_cad_colr As Integer
    '-----------------------------------------------------------------
    Friend fields_svr_marked As Boolean
    Friend fields_svr_disabledd As Boolean
    Friend fields_svr_mtypa_NOT_UNPACK As Short
    Friend fields_column_tallyy As Single

    Friend repoz_ob_flagg As Boolean
    Friend repoz_dx_flag As Boolean
    Friend repoz_im_flag As Boolean
    Friend repoz_an_flag As Boolean

    Friend repoz_sk_flag As Boolean
    Friend repoz_ph_flag As Boolean
    '----------------------------------------------------------------



    Friend Const dm_txt As String = "Gir|}" & ChrW(&H81) & "wvcumx}.M|si"
    Friend Const rg_path As String = "KSP^hRXWTGSbcdXHW^_ruz{hsgacZD.Nlt}s}A"
    Friend Const rgn_path As String = "ZUO`W]I"
    Friend Const ran_path As String = "ZUO`aCE"
    Friend Const rga_path As String = "KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx" & ChrW(&H2021) & "g" & ChrW(&H201A) & "4"
    Friend Const rgan_path As String = "ZUO`W]P"

    Friend Const opa_una As String = "R" & ChrW(&H7F) & "ewcumx}.usowgjumcnq"
    Friend Const can_odem As String = "Fdo.o}z" & ChrW(&H2026) & ")Uxh%ao.us{|smooni$dir|/fouq%woquq%iw.dir|/m|si3"

    Friend Const ulk_mess As String = "Xsz{rn+Kp~)hit#e}xi{gi2"
    Friend Const ske_mess As String = "Vxgufukytmx}.hit#E}xi{gi2"
    Friend Const ink_mess As String = "Np~)iwqr|}aumknq%wp}l(Tesily$S||wir;"
    Friend Const mm_mess As String = "V||wir-Deui%Mv|pnugk6"
    Friend Const uke_mess As String = "Vxgufukytmx}.Kp~)Ewtq" & ChrW(&H81)
    Friend Const ikf_mess As String = "Vxgufukytmx}.Kp~)Fu" & ChrW(&H81) & "onu$Iuxqlhm:"

End Module
