Partial Module main_modw
    ''' <summary>
    ''' Module fields are Shared by nature: there is one copy for the whole program, visible across
    ''' the assembly through Friend.
    ''' </summary>
    Friend circy_count As Integer
    ''' <summary>
    ''' The family_ arrays further down are declared without bounds. They are Nothing until a ReDim,
    ''' unlike the circy_ arrays, which start with one element.
    ''' </summary>
    Friend family_countt As Integer
    ''' <summary>
    ''' A Short holds -32,768 to 32,767. Assigning a larger Integer to it raises OverflowException
    ''' unless integer overflow checks are turned off.
    ''' </summary>
    Friend SW_loopar As Short
    ''' <summary>
    ''' progid and progvsrrr are text constants, so comparing them is a string comparison, where
    ''' "407" sorts before "41" because "0" precedes "1".
    ''' </summary>
    Friend Const progid As String = "AX9"
    Friend Const progvsrrr As String = "407"
    ''' <summary>
    ''' Private fields here are module-level, so they keep their values between calls and are shared
    ''' by every routine in main_modw; nothing in this file resets them.
    ''' </summary>
    Private UDL_doing_sv As String
    ''' <summary>
    ''' The prefixes (UDL_, ULS_, RLS_, UFU_, GFIFN_, CNSIL_, GTXOARFTEA_, DES_) group these fields.
    ''' Being module-level rather than local, each keeps the last value written after the routine
    ''' that wrote it returns, so a routine that needs a starting value must set it itself.
    ''' </summary>
    Private UDL_mik_sta As Integer
    Private UDL_mik_count As Integer
    Private UDL_counta3 As Integer
    Private ULS_nik As String
    Private ULS_counta3 As Integer
    Private RLS_counta3 As Integer
    ''' <summary>
    ''' Booleans start False and numeric fields start at 0, which is what a routine sees on its
    ''' first run in the process.
    ''' </summary>
    Private UFU_xyz_field_present As Boolean
    Private UFU_counta3 As Integer
    Private UFU_loj As Integer
    Private UFU_cas2 As Integer
    Private UFU_roun As Short
    Private UFU_do_just_circle As Boolean
    Private UFU_ret As Short
    Private UFU_disp_type As Short
    Private UFU_sidea As Integer
    ''' <summary>
    ''' UFU_clip_val is a Single while the gap and ratio fields beside it are Double. A Double
    ''' stored into it is rounded to about seven significant digits.
    ''' </summary>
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
    ''' <summary>
    ''' These String fields start as Nothing. In Visual Basic, Len(Nothing) is 0 and Nothing = ""
    ''' compares True, but calling a member such as .Length on Nothing throws
    ''' NullReferenceException.
    ''' </summary>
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
    ''' <summary>
    ''' Volumes and heights here are Single, so a value of 1234.5678 is kept only as about 1234.568.
    ''' </summary>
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
    ''' <summary>
    ''' The DES_ sizes are Integers. A Double result stored into one is rounded to the nearest even
    ''' on a tie, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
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
    ''' <summary>
    ''' DES_do_a_overflow_txt is a Short rather than a Boolean, so it can carry more than two
    ''' states.
    ''' </summary>
    Private DES_do_a_overflow_txt As Short
    Private DES_es_column_runna_x As Integer
    Private DES_es_control_runna_y As Integer
    Private DES_fm As Integer
    Private DES_kul As Integer
    Private DES_bar_hgt As Integer
    Private DES_legal_image As Boolean
    ''' <summary>
    ''' Rectangle is a Structure. Reading DES_field_ima_rect into a local makes a copy, and changing
    ''' the copy's X or Width leaves the field unchanged.
    ''' </summary>
    Private DES_field_ima_rect As System.Drawing.Rectangle
    Private DES_mid_x As Integer
    ''' <summary>
    ''' polycircle_snap_total is kept apart from polycircle_snap_xy because that array starts with
    ''' one column. Its size alone does not tell how many entries hold data.
    ''' </summary>
    Friend polycircle_snap_total As Integer
    ''' <summary>
    ''' sizeoftext starts as Size.Empty, with width and height 0.
    ''' </summary>
    Friend sizeoftext As Drawing.Size
    '---------------------------------------------------------------------------------
    ''' <summary>
    ''' "7" is an AutoCAD Colour Index value, drawn white on a dark background and black on a light
    ''' one.
    ''' </summary>
    Friend Const C_geometry_aci As String = "7"
    ''' <summary>
    ''' C_geometry_lww, C_photo_export_lw and C_Annon_export_lw all hold the same text "default".
    ''' Likewise, the three colour constants all hold "7".
    ''' </summary>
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
    ''' <summary>
    ''' myPortt is typed as System.Array, the base of all arrays. Its elements come back as Object,
    ''' so reading one needs GetValue or late binding, and the field is Nothing until assigned.
    ''' </summary>
    Friend myPortt As Array
    Friend Latitude_doublee As Double
    Friend Longitude_double As Double
    ''' <summary>
    ''' Each raw field holds either longitude/latitude or easting/northing, as the names say. The
    ''' value alone does not record which, so the reader must know the source.
    ''' </summary>
    Friend gps_raw_longitude_or_easting_BP As Double
    ''' <summary>
    ''' The _BP pair and the plain pair are separate fields of the same kind. Writing one pair does
    ''' not change the other.
    ''' </summary>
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

    ''' <summary>
    ''' SB_gp, the StringBuilder declared further down, is shared. It keeps its text until Clear is
    ''' called or Length is set to 0, so text left by one user is still there for the next.
    ''' </summary>
    Private SB_repack_line_count As Integer
    ''' <summary>
    ''' got_grid is an Integer and grid_count a Short, while the grid measurements are Single. Grid
    ''' positions are therefore kept at single precision, unlike the Double map extents.
    ''' </summary>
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

    ''' <summary>
    ''' stylus_offset is an Integer constant, and adding it to the Single start fields yields a
    ''' Single.
    ''' </summary>
    Friend Const stylus_offset As Integer = 70
    Friend stylus_start_x As Single
    Friend stylus_start_y As Single
    ''' <summary>
    ''' gp_int_1 to gp_int_3 and gp_boolean are Friend module fields with no fixed owner, so any
    ''' routine in the assembly can overwrite them. A value set before calling another routine may
    ''' not survive the call.
    ''' </summary>
    Friend gp_int_1 As Integer
    Friend gp_int_2 As Integer
    Friend gp_int_3 As Integer
    Friend gp_boolean As Boolean
    Friend nest_tally_count As Integer
    Friend resource_index As Integer
    ''' <summary>
    ''' Each resource Single starts at 0 with nothing marking whether it was set. The Boolean paired
    ''' with it can record that.
    ''' </summary>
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
    ''' <summary>
    ''' The four screen edges are Double, matching the map extents. nx1, ny1, nw1 and nh1 are
    ''' Single, the type taken by RectangleF and the float drawing overloads of GDI+.
    ''' </summary>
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
    ''' <summary>
    ''' The got_map_ fields are separate fields rather than an array, so they hold only one such
    ''' record at a time.
    ''' </summary>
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
    ''' <summary>
    ''' pixel_x and pixel_y are Double. CInt rounds them to the nearest even on a tie when
    ''' converting to the Integer coordinates that GDI+ also accepts.
    ''' </summary>
    Friend pixel_x As Double
    Friend pixel_y As Double
    '----------------------------------------------------------------

    'display
    Friend anno_statc As Short
    Friend anno_tsize As Single
    ''' <summary>
    ''' anno_txta and pb_txta are Nothing until assigned. The pb_txt fonts further down are instead
    ''' created when the module initializes.
    ''' </summary>
    Friend anno_txta As System.Drawing.Font
    Friend pb_txta As System.Drawing.Font
    Friend Const dashe As String = "--------------"
    ''' <summary>
    ''' Prefix for file-error messages; by its own wording, the text Windows returns is meant to
    ''' follow it.
    ''' </summary>
    Friend Const winmess As String = "A File Error has occurred. Windows has returned the following message:"

    ''' <summary>
    ''' seq_visited_count and get_snum are Private, so only routines in main_modw can change them.
    ''' </summary>
    Private seq_visited_count As Integer
    Private get_snum As Short
    '--------------------------------------------------------------------------------------


    '-----------------------------------Constants,variables and types---------------------------------------------------------------    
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
    ''' <summary>
    ''' drawRect and drawRect2 are structures, so assigning one to the other copies all four values
    ''' rather than sharing them.
    ''' </summary>
    Friend drawRect As Rectangle
    Friend drawRect2 As Rectangle
    Friend Const demon As Integer = 13954456
    ''' <summary>
    ''' kate_overide_date starts as DateTime.MinValue, the earliest DateTime, so any assigned date
    ''' compares later than it.
    ''' </summary>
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
    ''' <summary>
    ''' These three fields share one prefix and hold a Short, a Double and a String. As shared
    ''' fields they keep only the last values written, so they must be read before any other call
    ''' can overwrite them.
    ''' </summary>
    Friend get_true_or_field_value_return_typee As Short
    Friend get_true_or_field_value_return_double As Double
    Friend get_true_or_field_value_return_string As String
    ''' <summary>
    ''' gp_return_text and gp_bool_flag are general-purpose shared fields, open to the same
    ''' overwriting as gp_int_1.
    ''' </summary>
    Friend gp_return_text As String
    Friend gp_bool_flag As Boolean
    ''' <summary>
    ''' The p fields are Double and the s fields are Single. Copying a value near 530,000 from px1
    ''' into sx1 rounds it to a step of 0.0625.
    ''' </summary>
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

    ''' <summary>
    ''' map_bitmap is typed as Image, so it can hold a Bitmap or a Metafile. Either holds a GDI+
    ''' handle until Dispose.
    ''' </summary>
    Friend map_bitmap As System.Drawing.Image
    Friend map_bitmap_basepointSET_or_moved As Boolean
    Friend map_bitmap_rect As Rectangle

    ''' <summary>
    ''' get_targ_data_return and get_targ_data_data leave their results in shared fields that the
    ''' next writer replaces.
    ''' </summary>
    Friend get_targ_data_return As Short
    Friend get_targ_data_data As String
    Friend getavalue As Double
    Friend VARZTEMPval As String
    Friend VARZTEMPmoda As Short
    ''' <summary>
    ''' Nincursion_count and GNincursion_count are Shorts, so they overflow past 32,767 even though
    ''' the Nincursion_ arrays can hold more entries.
    ''' </summary>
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
    ''' <summary>
    ''' The unpack_svr_ and fields_svr_ fields are two parallel sets of marked, disabled and type
    ''' values. Writing one set does not update the other.
    ''' </summary>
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

    '---------------------------------------------------------------------------------
    Friend cell_bdr_col As New SolidBrush(Color.Black)
    Friend cell_bg_col As New SolidBrush(Color.Black)
    Friend cell_txt_col As New SolidBrush(Color.Black)
    Friend gp_brush As New SolidBrush(Color.Black)
    Friend dspar_pen As New Pen(Color.Black, 1)
    Friend gp_pen As New Pen(Color.Black, 1)
    ''' <summary>
    ''' fld_scell_bg_col is a Color value, so copying it gives an independent copy, unlike the
    ''' shared brushes above.
    ''' </summary>
    Friend fld_scell_bg_col As Color = Color.LightYellow
    ''' <summary>
    ''' A new StringFormat has Near alignment on both axes and wraps text. Until some code sets
    ''' Alignment or FormatFlags, all four formats lay text out the same way.
    ''' </summary>
    Friend format_centre_wrap As New StringFormat
    Friend format_centree As New StringFormat
    Friend format_left As New StringFormat
    Friend format_right As New StringFormat
    ''' <summary>
    ''' A new ColorMatrix is the identity matrix, and a new ImageAttributes has no matrix set. Until
    ''' SetColorMatrix is called, drawing through map_bitmap_ia leaves colours unchanged.
    ''' </summary>
    Friend map_bitmap_colorMatrix As New Imaging.ColorMatrix
    Friend map_bitmap_ia As New Imaging.ImageAttributes
    ''' <summary>
    ''' GraphicsUnit.Pixel sizes these fonts in device pixels, so they do not grow with the display
    ''' DPI as point sizes do. pb_txt_n8 is built with the same arguments as pb_txt8 but is a
    ''' separate Font object.
    ''' </summary>
    Friend pb_txt10 As New Font("Microsoft Sans Serif", 10, FontStyle.Regular, GraphicsUnit.Pixel)
    Friend pb_txt12 As New Font("Microsoft Sans Serif", 12, FontStyle.Regular, GraphicsUnit.Pixel)
    Friend pb_txt20 As New Font("Microsoft Sans Serif", 20, FontStyle.Regular, GraphicsUnit.Pixel)
    Friend pb_txt8 As New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Pixel)
    Friend pb_txt_n8 As New Font("Microsoft Sans Serif", 8, FontStyle.Regular, GraphicsUnit.Pixel)
    Friend SB_gp As New System.Text.StringBuilder
    ''' <summary>
    ''' AXIOMEDITEXT is created with New when the module initializes, so it exists before any
    ''' routine reads it.
    ''' </summary>
    Friend AXIOMEDITEXT As New axomedit
    ''' <summary>
    ''' Arrays declared with (0) hold one element at index 0, so they are never Nothing. An upper
    ''' bound of 0 cannot show whether that element is in use, which is why total fields such as
    ''' lipoo_total sit beside them.
    ''' </summary>
    Friend lipkode(0) As Byte
    Friend liplayy(0) As Byte
    Friend lipod_rz_stak_data(0) As Single
    Friend lipod_rz_stak_idd(0) As SByte
    Friend lipod_rz_stak_total As Integer
    Friend lipod_xy_stak_totall As Integer
    Friend lipoo_text_total As Integer
    Friend lipoo_total As Integer
    Friend lipod_texti(0) As String
    ''' <summary>
    ''' lipod_xy_stak has two rows and one column. ReDim Preserve can change only the last
    ''' dimension, so this layout can grow by columns while keeping its data.
    ''' </summary>
    Friend lipod_xy_stak(1, 0) As Double
    Friend lipodixx(0) As Integer
    Friend lipodizz(0) As Integer
    Friend lipstat(0) As Boolean
    ''' <summary>
    ''' current_nlayers starts at -1, below the lower bound 0 of nlayers. Indexing with it before it
    ''' is set throws IndexOutOfRangeException.
    ''' </summary>
    Friend current_nlayers As Integer = -1
    Friend total_nlayers As Integer
    ''' <summary>
    ''' nlayers and the four nlayers_ arrays each start with one element. Code that grows one must
    ''' grow the others so the same index stays valid in all five.
    ''' </summary>
    Friend nlayers(0) As String
    Friend nlayers_cadcol(0) As Integer
    Friend nlayers_prgcol(0) As Integer
    Friend nlayers_ltn(0) As Short
    Friend nlayers_stata(0) As Boolean
    Friend circy_famy(0) As Short
    Friend circy_rad(0) As Double
    Friend circy_x(0) As Double
    Friend circy_y(0) As Double
    Friend family_ents() As Integer
    Friend family_x1() As Double
    Friend family_x2() As Double
    Friend family_y1() As Double
    Friend family_y2() As Double
    Friend bitmap_map_statt As Boolean
    Friend c_bit_flag As Boolean
    Friend data_map_statuss As Boolean
    Friend map_dxf_statass As Boolean
    Friend map_running As Boolean
    Friend opt_dxf As Boolean
    Friend work_map_statuss As Boolean
    ''' <summary>
    ''' DXF_CONVERT_VERSION is a Short variable with an initial value, not a Const, so code can
    ''' change it at run time.
    ''' </summary>
    Friend DXF_CONVERT_VERSION As Short = 401
    Friend dxf_line_width As Integer
    Friend run_statar As Integer
    Friend scroll_modee As Integer
    Friend ignore_dxf_text As Boolean
    ''' <summary>
    ''' pzoom_ratee and zoom_rrate start at 0, not 1.
    ''' </summary>
    Friend pzoom_ratee As Double
    Friend zoom_rrate As Double
    ''' <summary>
    ''' The map_bitmap_ arrays form one parallel set and the load_map_bitmap_ arrays another. Only
    ''' the load_ set has rot_x and rot_y, and only the first set has stat.
    ''' </summary>
    Friend map_bitmap_bp_x(0) As Double
    Friend map_bitmap_bp_y(0) As Double
    Friend map_bitmap_scale_x(0) As Double
    Friend map_bitmap_scale_y(0) As Double
    Friend map_bitmap_x(0) As Double
    Friend map_bitmap_y(0) As Double
    Friend map_bitmap_gammy(0) As Single
    Friend map_bitmap_rotatar(0) As Single
    Friend map_bitmap_h(0) As Integer
    Friend map_bitmap_ww(0) As Integer
    Friend map_bitmap_path(0) As String
    Friend map_bitmap_stat(0) As Boolean
    ''' <summary>
    ''' map_bitmapp_currentt starts at -1 like current_nlayers, with the same effect if used as an
    ''' index before assignment.
    ''' </summary>
    Friend map_bitmapp_currentt As Integer = -1
    Friend map_bitmapp_total As Integer
    Friend load_map_bitmap_gammy(0) As Single
    Friend load_map_bitmap_rotatar(0) As Single
    Friend load_map_bitmap_h(0) As Integer
    Friend load_map_bitmap_w(0) As Integer
    Friend load_map_bitmap_path(0) As String
    Friend load_map_bitmap_rot_x(0) As Double
    Friend load_map_bitmap_rot_y(0) As Double
    Friend load_map_bitmap_scale_x(0) As Double
    Friend load_map_bitmap_scale_y(0) As Double
    Friend load_map_bitmap_x(0) As Double
    Friend load_map_bitmap_y(0) As Double
    Friend load_map_bitmap_total As Integer
    Friend current_naza As Integer
    Friend naza_count As Integer
    Friend naza_dd(0) As String
    Friend naza_tit(0) As String
    Friend naza_utextt(0) As String
    Friend naza_sorted(0) As Boolean
    Friend naza_typa(0) As Short
    ''' <summary>
    ''' geometry_xyz, like Mrpa_xyz further down, stores its entries as Strings, so any arithmetic
    ''' on them needs parsing first.
    ''' </summary>
    Friend geometry_closed(0) As Boolean
    Friend geometry_countt As Integer
    Friend geometry_rad(0) As Double
    Friend geometry_type(0) As Short
    Friend geometry_xyz(0) As String
    Friend annonn_flag As Boolean
    ''' <summary>
    ''' The F suffix makes these literals Single, matching the declared type.
    ''' </summary>
    Friend Const annotation_blob_dia As Single = 0.25F
    ''' <summary>
    ''' The annotation_ arrays each start with one element and share one index per entry, with
    ''' annotation_countt held separately.
    ''' </summary>
    Friend annotation_box_h(0) As Double
    Friend annotation_box_line_xx(0) As Double
    Friend annotation_box_line_y(0) As Double
    Friend annotation_box_w(0) As Double
    Friend annotation_box_x(0) As Double
    Friend annotation_box_y(0) As Double
    Friend annotation_targ_xx(0) As Double
    Friend annotation_targ_y(0) As Double
    Friend annotation_countt As Integer
    Friend annotation_desc(0) As String
    Friend annotation_hide_boxx(0) As Boolean
    Friend annotation_hide_leader(0) As Boolean
    Friend annotation_txt_heightt(0) As Single
    Friend Mrpa_count As Integer
    Friend Mrpa_stat(0) As Short
    Friend Mrpa_xyz(0) As String
    Friend rpa_flag As Boolean
    Friend RPA_mod_Onn As Boolean
    Friend photo_desc(0) As String
    Friend photo_pathh(0) As String
    Friend photo_tag(0) As String
    Friend photo_Thpath(0) As String
    Friend Photo_field_current As Integer
    ''' <summary>
    ''' The Photo_field_ arrays have no bounds and are Nothing until a ReDim, unlike photo_desc and
    ''' its neighbours, which start with one element.
    ''' </summary>
    Friend Photo_field_fullpathh() As String
    Friend Photo_field_fullthumbpath() As String
    Friend Photo_field_idd() As Integer
    Friend Photo_field_ima_rectt() As Rectangle
    Friend photo_flag As Boolean
    Friend photo_folder_user As String
    Friend photo_Mainpath As String
    Friend Const photo_marker_size As Single = 1.0F
    Friend Const photo_tag_x_offset As Single = 1.0F
    Friend Const photo_tag_y_offset As Single = 0.5F
    Friend photoHOLDER_photo_id(0) As Integer
    Friend photoHOLDER_rot(0) As Single
    Friend VARZz_count As Integer
    Friend VARZz_DEFvaluee(0) As String
    Friend VARZz_desc(0) As String
    Friend VARZz_name(0) As String
    Friend VARZz_id(0) As Short
    Friend VARZz_mult_type(0) As Short
    Friend mapsett(0) As String
    Friend mapsett_rot_angla As Double
    Friend mapsett_rot_flagg As Boolean
    Friend mapsett_user_temp_lab_1 As Boolean
    Friend mapsett_user_temp_lab_22 As Boolean
    Friend mapsett_user_temp_lab_1_fieldname As String
    Friend mapsett_user_temp_lab_22_fieldname As String
    ''' <summary>
    ''' The unpack_mapsett_k_ arrays mix String, Boolean and Short element types, but each starts
    ''' with one element, so one index can address them together.
    ''' </summary>
    Friend unpack_mapsett_k_colr(0) As String
    Friend unpack_mapsett_k_dcrule(0) As String
    Friend unpack_mapsett_k_dlayrulee(0) As String
    Friend unpack_mapsett_k_drrule(0) As String
    Friend unpack_mapsett_k_laya(0) As String
    Friend unpack_mapsett_k_wid(0) As String
    Friend unpack_mapsett_k_con(0) As Boolean
    Friend unpack_mapsett_k_drr(0) As Boolean
    Friend unpack_mapsett_k_global_flagg(0) As Boolean
    Friend unpack_mapsett_k_functt(0) As Short
    Friend unpack_mapsett_k_targ(0) As Short
    Friend colour_pack As String
    Friend symbol_pack As String
    ''' <summary>
    ''' gp_array, valers and gp_com have no bounds and start as Nothing.
    ''' </summary>
    Friend gp_array() As String
    Friend valers() As String
    Friend gp_com() As PointF
    Friend index_drawstak_count As Integer
    Friend sort_array_counter As Integer
    Friend xy_drawstak_count As Integer
    Friend xyz_read_diam_count As Integer
    Friend index_drawstakk() As Integer
    ''' <summary>
    ''' These counters are Shorts while xy_drawstak_count and the counters above are Integers, so
    ''' these overflow sooner.
    ''' </summary>
    Friend new_valers_count As Short
    Friend valers_count As Short
    Friend valers_xy_count As Short
    ''' <summary>
    ''' polycircle_snap_xy, valers_xy and xy_drawstakk put the fixed axis first for the same ReDim
    ''' Preserve reason as lipod_xy_stak. valers_xy has four rows rather than two.
    ''' </summary>
    Friend polycircle_snap_xy(1, 0) As Double
    Friend sort_array_byte() As Byte
    ''' <summary>
    ''' The sort arrays declared with (,) are two-dimensional and Nothing until a ReDim gives them
    ''' bounds.
    ''' </summary>
    Friend sort_array_Msingg(,) As Single
    Friend sort_array_Psing(,) As Single
    Friend sort_array_Ssing() As Single
    Friend sort_xy_array(,) As Double
    Friend valers_xy(3, 0) As Double
    Friend xy_drawstakk(1, 0) As Double
    Friend xyz_read_diam(0) As Double
    Friend Nincursion_ang_diff(0) As Single
    Friend Nincursion_ang_from_0(0) As Single
    Friend Nincursion_stat(0) As Short
    Friend Nincursion_x1(0) As Double
    Friend Nincursion_y1(0) As Double
    Friend gps_conv_mode As Short
    Friend gps_store_modee As Short
    Friend gps_port_name As String
    Friend gps_read_statuss As Integer
    Friend ugps_picked As Boolean
    ''' <summary>
    ''' blip_statuss(3) has four elements, indices 0 to 3, while ucircle_pickedd(1) and
    ''' uxcircle_stat(1) have two each. A Visual Basic bound is the last index, not the count.
    ''' </summary>
    Friend blip_statuss(3) As Boolean
    Friend ucircle_pickedd(1) As Boolean
    Friend uxcircle_stat(1) As Boolean
    Friend edit_field_sizerr As Short
    Friend header_stat As Short
    Friend edit_scrn_can_scroll_right As Boolean
    ''' <summary>
    ''' Unlike the Booleans around it, esdisp starts True.
    ''' </summary>
    Friend esdisp As Boolean = True
    Friend grid_font_size_larger As Boolean
    Friend grid_size_large As Boolean
    Friend hide_dxf_hatch As Boolean
    Friend hide_listTBAR As Boolean
    Friend hide_MAPerror As Boolean
    Friend hide_sbarzz As Boolean
    Friend ignore_dsp_edit_screen As Boolean
    Friend ignore_io_shortcut_menu As Boolean
    Friend list_screen_row_header As Boolean
    Friend orient_hoz As Boolean
    Friend zoom_windoww As Boolean
    Friend edit_scrn_last_column_count As Integer
    Friend edit_scrn_scroll_val As Integer
    Friend hide_textbackg As Boolean
    Friend list_header_factorr As Single
    Friend stylus_active As Boolean
    Friend stylus_x As Integer
    Friend stylus_yy As Integer
    Friend hold_add As Boolean
    Friend hold_auto As Boolean
    Friend hold_copy As Boolean
    Friend hold_include As Boolean
    Friend hold_mplot As Boolean
    Friend hold_no As Boolean
    Friend hold_plott As Boolean
    ''' <summary>
    ''' hold_count and the hold_ strings are Strings, so a value such as "12" must be parsed before
    ''' arithmetic.
    ''' </summary>
    Friend hold_count As String
    Friend hold_end As String
    Friend hold_field As String
    Friend hold_mcnt_val As String
    Friend hold_start As String
    Friend holda_end As String
    Friend holda_start As String
    Friend hold_io_tab As Integer
    Friend CLONE_modar As Boolean
    Friend Force_read_DIAM_mode As Boolean
    Friend MOD_PLOT_DIA_MM As Boolean
    ''' <summary>
    ''' MOD_PLOT_DIA_FACTOR starts at 0.0, so any product with it is 0 until it is assigned.
    ''' </summary>
    Friend MOD_PLOT_DIA_FACTOR As Double
    Friend MOD_PLOT_DIA_field As String
    Friend axomtable_maxx As Boolean
    Friend draw_map_first As Boolean
    Friend mtextt_flagg As Boolean
    Friend osnap_flag As Boolean
    Friend sketch_flag As Boolean
    Friend symOL_flagg As Boolean
    Friend use_black_bggg As Boolean
    Friend use_map_colourr As Boolean
    Friend use_map_slinetype As Boolean
    Friend cad_export_single_layer_namee As String
    Friend excel_mult_mode_charr As String
    Friend osnap_val As String
    Friend smult_val As String
    Friend custom_photo_pathhh As String
    Friend database_LIVE_Npath As String
    Friend install_script_layerz As Integer
    Friend map_colourr As String
    Friend smult_flaga As Boolean
    Friend spline_flagg As Boolean
    Friend changez_database As Boolean
    Friend changez_template As Boolean
    Friend edit_changes_mada As Boolean
    Friend edit_control_returnn As Boolean
    ''' <summary>
    ''' gp_return is shared in the same way as gp_int_1, so it holds only the last value written.
    ''' </summary>
    Friend gp_return As Integer
    Friend import_return As Integer
    Friend mdf_return_integer As Integer
    Friend add_field_text As String
    Friend atext As String
    Friend jolak As String
    Friend axom_strip_field_index As Integer
    Friend cell_select_stat As Integer
    Friend copy_buff_count As Integer
    Friend current_field As Integer
    Friend current_index As Integer
    Friend current_verticee As Integer
    Friend logi_count As Integer
    Friend modification_index As Integer
    Friend name_list_flipper_list_count As Integer
    Friend rot_gam_select As Integer
    Friend temp_fields_base As Integer
    Friend temp_fields_count As Integer
    Friend doing_3d_xy_drawstak As Boolean
    Friend process_global_circle As Boolean
    ''' <summary>
    ''' logii(11) holds twelve strings, indices 0 to 11, all Nothing at start.
    ''' </summary>
    Friend logii(11) As String
    Friend name_list_flipper_list(0) As String
    ''' <summary>
    ''' UFU_kountflg shares the UFU_ prefix, but unlike the Private UFU_ fields at the top it is
    ''' Friend and visible across the assembly.
    ''' </summary>
    Friend UFU_kountflg As Boolean
    Friend xyz_copy_buff As String

    Friend dbase_map_pathh As String
    Friend loaded_dxf_pathh As String
    Friend doing_mousemove As Boolean
    Friend changez_map As Boolean
    Friend polycircle_snap_reboot_flagg As Boolean
    Friend drawstak_reboot_flagg As Boolean
    ''' <summary>
    ''' my_flags has Short as its underlying type. Converting a member to Short is widening and
    ''' needs no cast, but storing a Short into a my_flags variable needs CType or DirectCast under
    ''' Option Strict On.
    ''' </summary>
    Friend Enum my_flags As Short
        xya_circle_STRT = 66
    End Enum
End Module
