<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Class-level Dim fields are Private and start at their type's default (0, False or Nothing).
    ''' Nothing here sets them, so each must be assigned before its value means anything.
    ''' </summary>
    Dim first_column_width As Integer
    ''' <summary>
    ''' SolidBrush holds a GDI+ handle and implements IDisposable. Assigning a new brush to this
    ''' field does not release the old one.
    ''' </summary>
    Dim first_column_arrow_brush As SolidBrush

    ''' <summary>
    ''' Single keeps about seven significant digits while the neighbouring fields are Double, so a
    ''' Double assigned here is rounded; for example 456789.123 becomes 456789.125.
    ''' </summary>
    Dim MRX_hyp_ang As Single
    Dim MRX_hyp_dist As Double
    Dim MRX_hyp_tx As Double
    Dim MRX_hyp_ty As Double

    Dim DBD_base_x As Double
    Dim DBD_base_y As Double

    Dim DBD_upp_left As Point
    Dim DBD_upp_rght As Point
    Dim DBD_low_left As Point
    Dim DBD_low_right As Point

    ''' <summary>
    ''' An array declared with empty parentheses is Nothing until ReDim or an assignment gives it
    ''' elements. Indexing it or reading Length before that throws NullReferenceException.
    ''' </summary>
    Dim DBD_destinationPoints() As Point

    ''' <summary>
    ''' A String field starts as Nothing, not as an empty string. VB comparisons such as = "" and
    ''' Len() treat Nothing as empty, but calling a member like .Length or .Trim on it throws.
    ''' </summary>
    Dim SDL_rex As String
    Dim SDL_irex As Integer
    Dim DLS_LIST_SCR_W As Integer

    Dim DLS_LIST_SCR_H As Integer
    ''' <summary>
    ''' With no As clause and no initializer this field is Object and starts as Nothing. Arithmetic
    ''' or member calls on it are late-bound and compile only with Option Strict Off.
    ''' </summary>
    Dim DLS_LIST_headerHGT
    Dim DLS_max_x As Integer
    Dim DLS_max_y As Integer

    Dim DLS_sel_x As Integer
    Dim DLS_sel_w As Integer
    Dim DLS_flg As Boolean

    Dim DO_base_index As Integer
    Dim DO_base_kount As Integer
    Dim DO_base_closed As Integer
    Dim UPM_teep As String
    Dim UPM_nv As Integer

    Dim D_gp_int As Integer
    Dim D_hn As Integer

    Dim D_hyp_tx As Single
    Dim D_hyp_ty As Single
    Dim D_hyp_tx2 As Single
    Dim D_hyp_ty2 As Single
    ''' <summary>
    ''' Int16 holds -32768 to 32767. Assigning a larger Integer, for example 40000, throws
    ''' OverflowException while overflow checks are on, which is the VB default.
    ''' </summary>
    Dim DG_gpii As Int16

    Dim DDM_kkg As Integer

    Dim BD_globals_occurred As Boolean
    ''' <summary>
    ''' Stopwatch is a class, so this field is Nothing until New creates one. Calling Start or
    ''' reading Elapsed before that throws.
    ''' </summary>
    Dim BD_stopwatcherr As Stopwatch
    Dim BD_gp_vint As Integer
    Dim BD_gp_inta As Integer

    Dim BD_refresh_rate As Integer
    Dim BD_ds_start As Integer
    Dim BD_aks As Integer


    Dim DDE_anga1 As Double
    Dim DDE_dec As Integer
    Dim DDE_anga2 As Double

    Dim LCO_dec As Integer
    Dim LCO_jic As Integer
    Dim LCO_sidea As Integer

    Dim LCO_ncan1 As Double
    Dim LCO_ncan2 As Double
    Dim LCO_ncan3 As Double
    Dim LCO_ncan4 As Double

    Dim LCO_git As Int16

    ''' <summary>
    ''' These Single fields lose precision past about seven significant digits, so 456789.123 is
    ''' held as 456789.125. Results worked from them can differ slightly from results worked from
    ''' the Double fields above.
    ''' </summary>
    Dim LCO_ncan1_red As Single
    Dim LCO_ncan2_red As Single
    Dim LCO_ncan3_red As Single
    Dim LCO_ncan4_red As Single

    Dim ACOTX_dec As Integer

    Dim DL_xy1_flag As Boolean
    Dim DL_xy2_flag As Boolean
    Dim DBI_hn As Integer

    Dim MSMM_adj_brg1 As Double
    Dim MSMM_ofstx1 As Double
    Dim MSMM_ofsty1 As Double

    Dim MSMM_lock_is_sorted As Boolean
    Dim MSMM_slap As Int16
    Dim MSMM_nt_x As Double
    Dim MSMM_nt_y As Double

    Dim MSMM_dist1 As Double
    Dim MSMM_brg1 As Double

    Dim MSMM_koun As Integer
    Dim MSMM_kn As Integer

    Dim MSMM_gp_int As Integer
    Dim MSMM_got_index As Integer
    Dim MSMM_got_Z_rsc_index As Integer

    Dim MSMM_got_vert_index As Integer
    Dim MSMM_got_vert_dist As Double
    Dim MSMM_vert_xx As Double
    Dim MSMM_vert_yy As Double

    Dim MSMM_mui As Int16
    Dim MSMM_kui As Integer

    Dim MSMM_skui As Integer
    Dim CCTM_imageRectangle As Rectangle
    ''' <summary>
    ''' ImageAttributes implements IDisposable, like the other GDI+ objects in this class.
    ''' </summary>
    Dim CCTM_mImageAttributes As Imaging.ImageAttributes

    Dim DME_gp_mint As Integer
    Dim DME_naz As Integer
    Dim DME_sizk As Single

    Dim DME_hold_main_col As Color
    Dim DSB_batt As Integer
    Dim have_view_varz As Int16


    ''' <summary>
    ''' A Const with no As clause takes its type from the literal, here Boolean. Because the value
    ''' is fixed at compile time, code guarded by it either always runs or never runs in a given
    ''' build.
    ''' </summary>
    Const show_test_build_rpa = False

    Dim doing_form_load As Boolean
    Dim drawstak_warning As Integer   'warning system - if something in the draw stak has not finished task in certain amount of time then inform user as something has gone wrong!!!

    Const le_lim As Int16 = 22

    ''' <summary>
    ''' HatchBrush wraps a GDI+ handle and implements IDisposable.
    ''' </summary>
    Friend hatchBrush As Drawing2D.HatchBrush

    Const scroll_fuzz As Int16 = 30


    Dim mena As Integer
    Dim menawid As Integer

    Dim q_help As String
    Dim event_x As Integer
    Dim event_y As Integer
    Dim mouse_move_inccc As Single
    Dim mouse_move_circ_inc As Single

    Dim doing_resizee As Boolean

    ''' <summary>
    ''' Graphics and Bitmap both wrap GDI+ handles and implement IDisposable. Replacing either
    ''' reference without calling Dispose leaves the old handle held until finalization.
    ''' </summary>
    Dim m_gra As System.Drawing.Graphics
    Dim m_bit As System.Drawing.Bitmap

    ''' <summary>
    ''' An unset DateTime holds DateTime.MinValue. A TimeSpan taken from Now minus an unset start
    ''' spans thousands of years.
    ''' </summary>
    Dim scroll_start_time As DateTime
    Dim scroll_result As TimeSpan

    Const pbp As String = "Pick Base Point"
    Const pfp As String = "Pick First Position"
    Const p2p As String = "Pick Next Position"
    Const pp As String = "Pick Position"

    Dim sliderz_live As Int16

    ''' <summary>
    ''' The puck positions are Single but Rectangle coordinates are Integer. CInt rounds halves to
    ''' even, so 2.5 gives 2 and 3.5 gives 4, which can move a puck by one pixel.
    ''' </summary>
    Dim vert_slider_puck_y As Single
    Dim vert_slider_puck_true_y As Single

    Dim vert_slider_puck_stat As Boolean
    Dim hoz_slider_puck_x As Single
    Dim hoz_slider_puck_true_x As Single

    Dim hoz_slider_puck_stat As Boolean

    ''' <summary>
    ''' Rectangle is a structure, so these fields start as Rectangle.Empty (0, 0, 0, 0). Its
    ''' Contains returns False for every point, so a hit test against a slider that has not been
    ''' laid out never matches.
    ''' </summary>
    Dim vert_slider As Rectangle                     'these are the two slider bars - vertical and horizontal!
    Dim vert_slider_puck As Rectangle
    Dim vert_slider_up As Rectangle
    Dim vert_slider_dwn As Rectangle
    Dim slider_pen As Pen
    Dim slider_brush_main As SolidBrush
    Dim slider_brush_ends As SolidBrush
    Dim find_text As String

    Dim find_text_count As Integer  'how many items of found text have been interrogated yet!!!

    Dim hoz_slider As Rectangle

    Dim hoz_slider_puck As Rectangle

    Dim hoz_slider_left As Rectangle
    Dim hoz_slider_right As Rectangle
    Dim slider_blank As Rectangle
    Dim hold_dat_statt As Boolean
    Dim hold_map_statt As Boolean
    Dim hold_dat_x As Double
    Dim hold_dat_y As Double
    Dim hold_map_x As Double
    Dim hold_map_y As Double
    Dim hold_dat_sx As Single
    Dim hold_dat_sy As Single
    Dim hold_map_sx As Single
    Dim hold_map_sy As Single
    Dim update_menus_with_disp_mappp As Boolean
    Dim gp_merge_int As Integer
    Const snap_dia As Int16 = 12
    ''' <summary>
    ''' This holds half of snap_dia (12 / 2 = 6) as its own literal, so it does not follow snap_dia
    ''' if that value is changed.
    ''' </summary>
    Const snap_dia_div_2 As Int16 = 6
    Dim drawstak_slot As Integer 'this is the next available position in draw stak

    ''' <summary>
    ''' These Int16 counters throw OverflowException if they are counted past 32767 while overflow
    ''' checks are on.
    ''' </summary>
    Dim save_mess_counterr As Int16
    Dim backup_dbase_counterr As Int16
    Dim dolog As Boolean
    Dim logfile As String

    ''' <summary>
    ''' Date is the VB name for System.DateTime, so these three fields share one type. An unset one
    ''' holds the minimum DateTime value.
    ''' </summary>
    Dim hu_date As Date
    Dim tm_dateee As DateTime
    Dim st_date As Date = Date.Now

    Dim row_line_masterr As Integer     'this variable represents the rows of data for all data columns
    Dim clm_field_master As Integer     'this variable represents the columns of data for set of curent data

    Dim selected_grid_column As Integer  'this variable holds information about which column was selected when rename or delete column mode is initiated

    Dim list_scrn_row_vert As Integer
    Dim list_scrn_row_hgtt As Integer
    Dim list_scrn_text_hgtt As Integer
    Dim list_scrn_row_tot As Integer
    Dim list_scrn_clm_toty As Integer

    Dim frog As Integer
    Dim afrog As Integer

    ''' <summary>
    ''' Friend makes these fields visible to every type in this assembly, so code outside this form
    ''' can read and change them.
    ''' </summary>
    Friend temp_kate As String
    Friend kate As String

    Dim resize_rect_stat As Boolean

    ''' <summary>
    ''' Like the slider rectangles, these start as Rectangle.Empty and contain no point until they
    ''' are given a size.
    ''' </summary>
    Dim resize_rect_y2 As Rectangle
    Dim resize_rect_y As Rectangle
    Dim resize_rect_x2 As Rectangle

    Dim resize_rect_x As Rectangle  'these are the four rectangles used to identify the resizeing of the image tool

    Dim cropa_ima_Midx As Double   'these four variables represent the four limits for the cropping of any image that has loaded through add new image DBI
    Dim cropa_ima_Midy As Double

    Dim cropa_ima_x As Double
    Dim cropa_ima_y As Double
    Dim cropa_ima_x2 As Double
    Dim cropa_ima_y2 As Double
    Dim cropa_legal As Boolean  'this boolean is used to identify whether the cropa values have been initiated before cropping is used

    Dim cropa_bitx As Integer
    Dim cropa_bity As Integer
    Dim cropa_bitw As Integer
    Dim cropa_bith As Integer

    Dim org_cropa_ima_x As Double   'these four variables are used to store the orginal crop data used when an image is originally loaded
    Dim org_cropa_ima_y As Double
    Dim org_cropa_ima_x2 As Double
    Dim org_cropa_ima_y2 As Double

    Friend circs_total As Integer  'holds the number of circles that are viewable 
    ''' <summary>
    ''' This two-dimensional array is Nothing until ReDim sizes it. ReDim Preserve can change only
    ''' the last dimension, so growing the first bound while keeping the data needs a new array and
    ''' a copy.
    ''' </summary>
    Friend circs_xy(,) As Double     'holds x and y centre point of all block circles in viewing screen
    ''' <summary>
    ''' StringFormat implements IDisposable, like the brushes and pens here.
    ''' </summary>
    Dim annon_centre As New StringFormat
    Dim layindex As Integer
    Dim annon_rect_main As Rectangle
    Dim annon_rect_x As Rectangle
    Dim annon_rect_m As Rectangle
    Dim annon_rect_s As Rectangle
    Dim annon_rect_t As Rectangle


    Dim annon_blob_m As Rectangle
    Dim annon_blob As Rectangle
    Dim annon_blob_stat As Boolean

    Friend arrow_capi As New Pen(Color.Black)

    Dim radial_measure As Boolean
    Dim symbol_drawFormat_cent As StringFormat

    Dim ignore_cb_cbb As Boolean

    Dim hold_inc_modar As Boolean
    Dim inc_modarr As Boolean

    Dim snap_mode_user_prefff_E As Boolean
    Dim snap_mode_user_prefff_C As Boolean
    Dim snap_mode_C As Boolean
    Dim snap_mode_E As Boolean
    Dim snap_mode_available As Boolean

    Dim mouse_lock_typar As Int16
    Dim mouse_lock_Vindexx As Integer
    Dim mouse_lock_true_x As Double
    Dim mouse_lock_true_y As Double
    Dim mouse_lock_true_zz As Double
    Dim mouse_lock_diar As Double
    Dim mouse_lock_laya_index As Integer

    Dim stretchimage_start_x As Single
    Dim stretchimage_start_y As Single
    Dim stretchimage_truestart_mapx As Double   'holds the actual starting image X point when calculating stretch image and scale its dimensions
    Dim stretchimage_truestart_mapy As Double
    Dim stretchimage_truestart_scalex As Single
    Dim stretchimage_truestart_scaley As Single
    Dim bit_w As Double
    Dim bit_h As Double

    Dim bxx1 As Double      'this is the current rotation point of an image that is being rotated - or perhaps not!
    Dim byy1 As Double
    Dim map_mode As Int16   'This pocket variable is set so that only one KeyDown function is allowed to use the mouse position and mouse down is initialised - so no dual actions occur on KeyDown

    Dim n_gra As System.Drawing.Graphics   'this is a second graphics macro so that a bitmap can be placed over the existing map BMT
    Dim n_bitt As System.Drawing.Bitmap

    Dim hold_gp_ex As Integer
    Dim hold_gp_ey As Integer

    Dim hold_event_x_mousedown As Integer
    Dim hold_event_y_mousedown As Integer
    Dim hold_scroll_start_x As Integer
    Dim hold_scroll_start_yy As Integer

    Dim text_op_rectt As Rectangle
    Dim warning_rect As Rectangle
    Dim drawstak_rect As Rectangle

    Dim zoom_gps_rect As Rectangle
    Friend zoom_targ_rectt As Rectangle
    Dim zoom_photo_rect As Rectangle

    Dim zoom_sorse_rect As Rectangle
    Dim photorect As Rectangle

    ''' <summary>
    ''' Each of these arrays is Nothing until it is sized, and each is sized on its own. An index
    ''' that is valid for one array is valid for the others only if all were given the same bounds.
    ''' </summary>
    Dim aNincursion_x1() As Double
    Dim aNincursion_y1() As Double
    Dim aNincursion_stat() As Int16

    Dim aNincursion_ang_from_0() As Single
    ''' <summary>
    ''' Int16 caps this count at 32767, and incrementing past that throws OverflowException while
    ''' overflow checks are on.
    ''' </summary>
    Dim aNincursion_count As Int16
    Dim vcount As Int16


    Dim main_tot_diff As Single
    Dim ang_1 As Double
    Dim ang_2 As Double
    Dim ang_3 As Double
    Dim main_span_1 As Single
    Dim main_span_2 As Single

    Private components As System.ComponentModel.IContainer

    '---------------------------------------------------------------------------------
    Friend CENT_SNAP_PEN As New Pen(Color.Black, 1)
    Friend comportCLASS As comport
    Friend dxf_menu As Boolean
    Friend dxf_bp As Integer
    Friend geometry_current As Integer
    Friend geometry_current_vertice As Integer
    Friend anno_menu As Boolean
    Friend annotation_current As Integer
    Friend Mrpa_current As Integer
    Friend Mrpa_current_vertice As Integer
    Friend rpa_menu As Boolean
    Friend photo_current As Integer
    Friend photoHOLDER_current As Integer
    Friend photo_menu As Boolean
    Friend mapset_ALERT_flag As Boolean
    Friend hold_read_diam As Double
    Friend gps_enabled As Boolean
    Friend gps_menu As Boolean
    Friend ugps_en(1) As Double
    Friend ugps_xy(1) As Double
    Friend blip_textt(3) As String
    Friend blip_x(3) As Double
    Friend blip_y(3) As Double
    Friend ucircle_diam(1) As Single
    Friend ucircle_menuu As Boolean
    Friend ucircle_x(1) As Double
    Friend ucircle_y(1) As Double
    Friend uxcircle_x(1) As Double
    Friend uxcircle_y(1) As Double
    Friend grid_menu As Boolean
    Friend hide_BUILDerror As Boolean
    Friend hide_image As Boolean
    Friend hide_readoutt As Boolean
    Friend ignore_dsp_list_screen As Boolean
    Friend ignore_dsp_map_screen As Boolean
    Friend ignore_rot_combo As Boolean
    Friend ignore_rot_vuk As Boolean
    Friend menu_sidebar_show As Boolean
    Friend SHOW_adv_but As Boolean
    Friend show_Cimagee As Boolean
    Friend Show_gridd As Boolean
    Friend show_hatch As Boolean
    Friend show_zoom_window As Boolean
    Friend show_zoom_window_location As Boolean
    Friend grid_mess As String
    Friend mwin_1_stat As Short
    Friend mwin_2_stat As Short
    Friend mwin_3_stat As Short
    Friend scrn_edit_2sr_percentage As Double
    Friend scrn_edit_3sr_percentage As Double
    Friend scrn_list_2sr_percentage As Double
    Friend scrn_list_3sr_percentage As Double
    Friend scrn_map_2sr_percentage As Double
    Friend scrn_map_3sr_percentage As Double
    Friend show_kbb As Boolean
    Friend stylus_moda As Integer
    Friend kate_bypass As Boolean
    Friend kate_overide As Boolean
    Friend kate_unlokk As Boolean
    Friend geo_menuu As Boolean
    Friend image_menu As Boolean
    Friend map_menus_runningg As Boolean
    Friend axomedit_font As Integer
    Friend axomedit_h As Integer
    Friend axomedit_maxx As Integer
    Friend axomedit_w As Integer
    Friend current_export_filterr As Integer
    Friend current_import_filter As Integer
    Friend header_export_filter As Integer
    Friend default_tablefile_name As String
    Friend default_tableimage_path As String
    Friend export_arborcad_dxf_patha As String
    Friend export_arborcad_script_patha As String
    Friend loaded_ima_pathh As String
    Friend notes_user_notes As String
    Friend temp_dbase_map_path As String
    Friend template_LIVE_Npath As String
    Friend export_summ_zero As Boolean
    Friend mtextb_flagg As Boolean
    Friend notes_user_dispp As Boolean
    Friend copy_buff() As String
    Friend DOING_build_drawstak As Boolean
    Friend edit_map_screen_NOredisp_flagg As Boolean
    Friend export_command_list_count As Integer = 13
    Friend export_command_listt(12) As String
    Friend END_SNAP_PEN As New Pen(Color.Black, 1)
End Class
