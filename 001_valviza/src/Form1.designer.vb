Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.lpb_menu_pana = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.list_cop_but = New System.Windows.Forms.Button()
        Me.list_zm_but = New System.Windows.Forms.Button()
        Me.list_plot_but = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.cms_list = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cms_add_field = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_add_field_sep = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectBlockStartEndToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.sel_blok_end = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.set_a_sela = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.CutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteAboveToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReplaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator17 = New System.Windows.Forms.ToolStripSeparator()
        Me.PasteBelowToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator44 = New System.Windows.Forms.ToolStripSeparator()
        Me.TestToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DeleteAllRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DisableAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator43 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisableEnableRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EnableAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator27 = New System.Windows.Forms.ToolStripSeparator()
        Me.MarkToggleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkSelectedRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator19 = New System.Windows.Forms.ToolStripSeparator()
        Me.UnMarkAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UnMarkSelectedRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator70 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteAllMarkedRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator71 = New System.Windows.Forms.ToolStripSeparator()
        Me.ReverseAllMarksToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator33 = New System.Windows.Forms.ToolStripSeparator()
        Me.StatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.epb_menu_pana = New System.Windows.Forms.Panel()
        Me.add_image_edit_but = New System.Windows.Forms.Button()
        Me.es_mk_but = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.es_ds_but = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.list_pana = New System.Windows.Forms.Panel()
        Me.lpb = New System.Windows.Forms.PictureBox()
        Me.edit_pana = New System.Windows.Forms.Panel()
        Me.epb = New System.Windows.Forms.PictureBox()
        Me.ofd = New System.Windows.Forms.OpenFileDialog()
        Me.sfd = New System.Windows.Forms.SaveFileDialog()
        Me.map_pana = New System.Windows.Forms.Panel()
        Me.in_out_pana = New System.Windows.Forms.Panel()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.mpb = New System.Windows.Forms.PictureBox()
        Me.menu_sidebar = New System.Windows.Forms.Panel()
        Me.sb_side_ovr = New System.Windows.Forms.Button()
        Me.sb_side_func = New System.Windows.Forms.Button()
        Me.sb_side_gps = New System.Windows.Forms.Button()
        Me.sb_side_mag = New System.Windows.Forms.Button()
        Me.sb_side_angle = New System.Windows.Forms.Button()
        Me.sb_side_measure = New System.Windows.Forms.Button()
        Me.sb_side_grid = New System.Windows.Forms.Button()
        Me.sb_side_photo = New System.Windows.Forms.Button()
        Me.sb_side_sketch = New System.Windows.Forms.Button()
        Me.sb_side_user = New System.Windows.Forms.Button()
        Me.sb_side_image = New System.Windows.Forms.Button()
        Me.sb_side_annon = New System.Windows.Forms.Button()
        Me.sb_side_main = New System.Windows.Forms.Button()
        Me.menu_pana = New System.Windows.Forms.Panel()
        Me.mbar_anno = New System.Windows.Forms.Panel()
        Me.anno_edit_pana = New System.Windows.Forms.Panel()
        Me.anno_th_but = New System.Windows.Forms.Button()
        Me.anno_hidebox_lab = New System.Windows.Forms.Label()
        Me.anno_hideleader_lab = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.mbar_grid = New System.Windows.Forms.Panel()
        Me.gcol_lab = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.mbar_rpa = New System.Windows.Forms.Panel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.mbar_geo = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.sketch_menu_lab = New System.Windows.Forms.Label()
        Me.sketch_menu_but2 = New System.Windows.Forms.Label()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button36 = New System.Windows.Forms.Button()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.mbar_dxf = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.find_next_but = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.map_info_lab_Q = New System.Windows.Forms.Label()
        Me.mbar_photo = New System.Windows.Forms.Panel()
        Me.ph_cam_but = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button38 = New System.Windows.Forms.Button()
        Me.ph_plot_but = New System.Windows.Forms.Button()
        Me.ph_rot_but = New System.Windows.Forms.Button()
        Me.ph_del_but = New System.Windows.Forms.Button()
        Me.pc_lab = New System.Windows.Forms.Label()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.mbar_gps = New System.Windows.Forms.Panel()
        Me.gps_mode_lab = New System.Windows.Forms.Label()
        Me.gps_pick_pana = New System.Windows.Forms.Panel()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.gps_but = New System.Windows.Forms.Label()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.mbar_select = New System.Windows.Forms.Panel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.tally_lab = New System.Windows.Forms.Label()
        Me.cb_mode = New System.Windows.Forms.ComboBox()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.adj_vert_but = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.lockzoom_but = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.adv_but = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.map_copy_but = New System.Windows.Forms.Button()
        Me.map_add_but = New System.Windows.Forms.Button()
        Me.map_plot_but = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.mbar_multi4 = New System.Windows.Forms.Panel()
        Me.m4_butt = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.mbar_vertex = New System.Windows.Forms.Panel()
        Me.ve_mve_but = New System.Windows.Forms.Button()
        Me.ve_del_but = New System.Windows.Forms.Button()
        Me.vert_ob_but = New System.Windows.Forms.Label()
        Me.vert_op_but = New System.Windows.Forms.Label()
        Me.vert_cl_but = New System.Windows.Forms.Label()
        Me.ve_add_but = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.mbar_rotate = New System.Windows.Forms.Panel()
        Me.rotgam_combo = New System.Windows.Forms.ComboBox()
        Me.ima_mov_but = New System.Windows.Forms.Button()
        Me.ima_bp_but = New System.Windows.Forms.Button()
        Me.ima_str_but = New System.Windows.Forms.Button()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.rot_nu = New System.Windows.Forms.NumericUpDown()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.rot_sel_lab = New System.Windows.Forms.Label()
        Me.map_info_lab = New System.Windows.Forms.Label()
        Me.mbar_cancel = New System.Windows.Forms.Panel()
        Me.cana_but = New System.Windows.Forms.Button()
        Me.mbar_cancel_help = New System.Windows.Forms.Label()
        Me.mbar_circs = New System.Windows.Forms.Panel()
        Me.c1_val_but = New System.Windows.Forms.Button()
        Me.c1_pik_but = New System.Windows.Forms.Button()
        Me.c2_pik_but = New System.Windows.Forms.Button()
        Me.c2_val_but = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.mbar_multi2 = New System.Windows.Forms.Panel()
        Me.mbar2_gps_but = New System.Windows.Forms.Button()
        Me.map_ml_clos_but = New System.Windows.Forms.Button()
        Me.plot2_help_lab = New System.Windows.Forms.Label()
        Me.map_ml_fin_but = New System.Windows.Forms.Button()
        Me.map_ml_canc_but = New System.Windows.Forms.Button()
        Me.mbar_multi1 = New System.Windows.Forms.Panel()
        Me.mbar_gps_but = New System.Windows.Forms.Button()
        Me.plot_ml_but = New System.Windows.Forms.Button()
        Me.plot_mo_but = New System.Windows.Forms.Button()
        Me.plot_help_lab = New System.Windows.Forms.Label()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.main_3_pana = New System.Windows.Forms.Panel()
        Me.main_1_pana = New System.Windows.Forms.Panel()
        Me.main_2_pana = New System.Windows.Forms.Panel()
        Me.header_pana = New System.Windows.Forms.Panel()
        Me.note_but = New System.Windows.Forms.Button()
        Me.list_but = New System.Windows.Forms.Button()
        Me.io_but = New System.Windows.Forms.Button()
        Me.wait_lab = New System.Windows.Forms.Label()
        Me.lem_but = New System.Windows.Forms.Button()
        Me.map_but = New System.Windows.Forms.Button()
        Me.edit_but = New System.Windows.Forms.Button()
        Me.tbox_but = New System.Windows.Forms.Button()
        Me.mbox_but = New System.Windows.Forms.Button()
        Me.main_pana = New System.Windows.Forms.Panel()
        Me.mp2_split = New System.Windows.Forms.Splitter()
        Me.mp1_split = New System.Windows.Forms.Splitter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.status_path_lab = New System.Windows.Forms.Label()
        Me.batt_lab = New System.Windows.Forms.Label()
        Me.status_total_lab = New System.Windows.Forms.Label()
        Me.snapmodeE_lab = New System.Windows.Forms.Label()
        Me.snapmodeC_lab = New System.Windows.Forms.Label()
        Me.grid_lab = New System.Windows.Forms.Label()
        Me.readout_lab = New System.Windows.Forms.Label()
        Me.cms_map = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.HideShowMenuSideBarToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator26 = New System.Windows.Forms.ToolStripSeparator()
        Me.map_cms_gps_menu = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator54 = New System.Windows.Forms.ToolStripSeparator()
        Me.UserCirclesMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator53 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImageMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator50 = New System.Windows.Forms.ToolStripSeparator()
        Me.PhotoMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.map_cms_ena_divider = New System.Windows.Forms.ToolStripSeparator()
        Me.GeometryMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator51 = New System.Windows.Forms.ToolStripSeparator()
        Me.GridMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator81 = New System.Windows.Forms.ToolStripSeparator()
        Me.ZoomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PickAndZoomToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ZoomAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.map_list_zoomobj_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.map_list_zoommap_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator35 = New System.Windows.Forms.ToolStripSeparator()
        Me.MeasureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.map_list_measure = New System.Windows.Forms.ToolStripMenuItem()
        Me.map_list_angle = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.map_list_mag_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ObjectToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.map_list_delete_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.map_list_deleteall_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator73 = New System.Windows.Forms.ToolStripSeparator()
        Me.map_list_repozSOBJ_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.map_list_repozobj2_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator75 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator89 = New System.Windows.Forms.ToolStripSeparator()
        Me.explode_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.map_list_over_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator21 = New System.Windows.Forms.ToolStripSeparator()
        Me.map_list_dxf = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator82 = New System.Windows.Forms.ToolStripSeparator()
        Me.repozzy_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.adv_but_mm_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.fbd = New System.Windows.Forms.FolderBrowserDialog()
        Me.status_main_pana = New System.Windows.Forms.Panel()
        Me.cms_edit = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.edit_scr_copy_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.edit_scr_paste_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator13 = New System.Windows.Forms.ToolStripSeparator()
        Me.edit_scr_delete_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator14 = New System.Windows.Forms.ToolStripSeparator()
        Me.edit_scr_error_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_clm_list = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EDITFIELDToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator91 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_clm_list_sct = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_clm_list_sct2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator12 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_clm_list_ecc = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator18 = New System.Windows.Forms.ToolStripSeparator()
        Me.RenumberSortToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_clm_list_rnc = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_clm_list_scn = New System.Windows.Forms.ToolStripMenuItem()
        Me.SortColumnUsingDropDownMenuItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator61 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyColumnToColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExchangeColumnDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MergeDataFrom2ColumnsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator34 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_clm_list_efnft = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtractFirstNumberFromTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtractTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtractFirstLetterFromTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtractTextStartingWithALetterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator28 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_clm_list_mo = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultiplyAllValuesByNumberToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DivideAllValuesByNumberToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator23 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddAllValluesWithNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SubtractAllValuesWithNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_clm_list_tf = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertToUpperCaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertToLowerCaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator47 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetEmptyFieldsToAZeroToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator69 = New System.Windows.Forms.ToolStripSeparator()
        Me.FlipBracketedItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_clm_list_frt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator16 = New System.Windows.Forms.ToolStripSeparator()
        Me.MarkToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkAllRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkRowsWithDuplicatedColumnDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MarkRowsWithNumericalSequenceGapsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator41 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveMandatoryErrorCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator56 = New System.Windows.Forms.ToolStripSeparator()
        Me.GetFieldColumnTotalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator66 = New System.Windows.Forms.ToolStripSeparator()
        Me.DisableMandatoryErrorOnAllColumnsWithNoDataToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.HiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YouToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.axon_strip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.cms_image = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.StretchImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator31 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_paste_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator29 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_scalexy_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ima_scalex_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ima_scaley_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ima_scale4_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator30 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_move_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator52 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_reset_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator32 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_show_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ima_hide_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator58 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_path_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator60 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_zoom_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator62 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_delcur_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator59 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_delall_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator64 = New System.Windows.Forms.ToolStripSeparator()
        Me.ima_crop_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.map_list_imagemenu = New System.Windows.Forms.ToolStripMenuItem()
        Me.scrn_mode_cts = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ListEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator37 = New System.Windows.Forms.ToolStripSeparator()
        Me.MapEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator40 = New System.Windows.Forms.ToolStripSeparator()
        Me.ListEditMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ListMapEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator38 = New System.Windows.Forms.ToolStripSeparator()
        Me.EditListMapToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditMapListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator39 = New System.Windows.Forms.ToolStripSeparator()
        Me.MapListEditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MapEditListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_map_clicka = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_clika_fin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_clika_cls = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_clm_xyz_list = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator42 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator48 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetAllXYZLinesToClosedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetAllXYZLinesToOpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SetAllXYZToObjectsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator36 = New System.Windows.Forms.ToolStripSeparator()
        Me.MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DivideAllXYObjectCoordinatesBy1000ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultiplyAllXYCoordinatesByValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator46 = New System.Windows.Forms.ToolStripSeparator()
        Me.AddValueToAllXYZCoordinatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator45 = New System.Windows.Forms.ToolStripSeparator()
        Me.ConvertAllXYFromLatLongituToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_clm_list_basic = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator57 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem19 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator95 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem36 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem37 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator49 = New System.Windows.Forms.ToolStripSeparator()
        Me.GetFieldColumnValueTotalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator67 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem40 = New System.Windows.Forms.ToolStripMenuItem()
        Me.gps_timer = New System.Windows.Forms.Timer(Me.components)
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_media = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator65 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_dxf = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator72 = New System.Windows.Forms.ToolStripSeparator()
        Me.map_list_repozmapobj = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_sketch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.skcol_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator84 = New System.Windows.Forms.ToolStripSeparator()
        Me.sketch_addV_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.sketch_moveV_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.sketch_deleteV_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator83 = New System.Windows.Forms.ToolStripSeparator()
        Me.sketch_copy_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.sketch_copy_all_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator22 = New System.Windows.Forms.ToolStripSeparator()
        Me.sketch_move_1_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.sketch_move_all_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator63 = New System.Windows.Forms.ToolStripSeparator()
        Me.sketch_rot_1_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.sketch_rot_all_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator68 = New System.Windows.Forms.ToolStripSeparator()
        Me.sketch_scale_1_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.sketch_scale_all_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator74 = New System.Windows.Forms.ToolStripSeparator()
        Me.sketch_del_1_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.sketch_del_all_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.exp_az_mi = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_rpa = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripSeparator76 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator77 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator78 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator79 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator80 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_anno = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ac_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator85 = New System.Windows.Forms.ToolStripSeparator()
        Me.delitem_anno_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator86 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem33 = New System.Windows.Forms.ToolStripMenuItem()
        Me.cms_adv = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.read_dia_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.clone_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator88 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator87 = New System.Windows.Forms.ToolStripSeparator()
        Me.show_adv_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator90 = New System.Windows.Forms.ToolStripSeparator()
        Me.modrpa_cms = New System.Windows.Forms.ToolStripMenuItem()
        Me.ModRPAMenuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.shortcut_cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.IOInterfaceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator98 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator92 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator94 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator93 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportTextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportToCADToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator96 = New System.Windows.Forms.ToolStripSeparator()
        Me.OpenTemplateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImportTemplateFromDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator97 = New System.Windows.Forms.ToolStripSeparator()
        Me.ResetclearMapDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lpb_menu_pana.SuspendLayout()
        Me.cms_list.SuspendLayout()
        Me.epb_menu_pana.SuspendLayout()
        Me.list_pana.SuspendLayout()
        CType(Me.lpb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.edit_pana.SuspendLayout()
        CType(Me.epb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.map_pana.SuspendLayout()
        Me.in_out_pana.SuspendLayout()
        CType(Me.mpb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.menu_sidebar.SuspendLayout()
        Me.menu_pana.SuspendLayout()
        Me.mbar_anno.SuspendLayout()
        Me.anno_edit_pana.SuspendLayout()
        Me.mbar_grid.SuspendLayout()
        Me.mbar_rpa.SuspendLayout()
        Me.mbar_geo.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.mbar_dxf.SuspendLayout()
        Me.mbar_photo.SuspendLayout()
        Me.mbar_gps.SuspendLayout()
        Me.gps_pick_pana.SuspendLayout()
        Me.mbar_select.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.mbar_multi4.SuspendLayout()
        Me.mbar_vertex.SuspendLayout()
        Me.mbar_rotate.SuspendLayout()
        CType(Me.rot_nu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mbar_cancel.SuspendLayout()
        Me.mbar_circs.SuspendLayout()
        Me.mbar_multi2.SuspendLayout()
        Me.mbar_multi1.SuspendLayout()
        Me.main_3_pana.SuspendLayout()
        Me.main_1_pana.SuspendLayout()
        Me.main_2_pana.SuspendLayout()
        Me.header_pana.SuspendLayout()
        Me.main_pana.SuspendLayout()
        Me.cms_map.SuspendLayout()
        Me.status_main_pana.SuspendLayout()
        Me.cms_edit.SuspendLayout()
        Me.cms_clm_list.SuspendLayout()
        Me.axon_strip.SuspendLayout()
        Me.cms_image.SuspendLayout()
        Me.scrn_mode_cts.SuspendLayout()
        Me.cms_map_clicka.SuspendLayout()
        Me.cms_clm_xyz_list.SuspendLayout()
        Me.cms_clm_list_basic.SuspendLayout()
        Me.cms_media.SuspendLayout()
        Me.cms_dxf.SuspendLayout()
        Me.cms_sketch.SuspendLayout()
        Me.cms_rpa.SuspendLayout()
        Me.cms_anno.SuspendLayout()
        Me.cms_adv.SuspendLayout()
        Me.shortcut_cms.SuspendLayout()
        Me.SuspendLayout()
        '
        'lpb_menu_pana
        '
        Me.lpb_menu_pana.AutoSize = True
        Me.lpb_menu_pana.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lpb_menu_pana.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lpb_menu_pana.Controls.Add(Me.Label9)
        Me.lpb_menu_pana.Controls.Add(Me.Label15)
        Me.lpb_menu_pana.Controls.Add(Me.Label7)
        Me.lpb_menu_pana.Controls.Add(Me.Label3)
        Me.lpb_menu_pana.Controls.Add(Me.list_cop_but)
        Me.lpb_menu_pana.Controls.Add(Me.list_zm_but)
        Me.lpb_menu_pana.Controls.Add(Me.list_plot_but)
        Me.lpb_menu_pana.Controls.Add(Me.Button1)
        Me.lpb_menu_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.lpb_menu_pana.Location = New System.Drawing.Point(0, 0)
        Me.lpb_menu_pana.Name = "lpb_menu_pana"
        Me.lpb_menu_pana.Size = New System.Drawing.Size(460, 44)
        Me.lpb_menu_pana.TabIndex = 2
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 3)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(18, 33)
        Me.Label9.TabIndex = 55
        Me.Label9.Text = "?"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.LightYellow
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(407, 5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(102, 30)
        Me.Label15.TabIndex = 54
        Me.Label15.Text = "XYZ ..."
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.LightYellow
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(299, 5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(102, 30)
        Me.Label7.TabIndex = 53
        Me.Label7.Text = "Row ..."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.LightYellow
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(191, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 30)
        Me.Label3.TabIndex = 52
        Me.Label3.Text = "Column ..."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'list_cop_but
        '
        Me.list_cop_but.BackColor = System.Drawing.Color.White
        Me.list_cop_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.list_cop_but.Image = My.Resources.Resources.new_copyadd_data
        Me.list_cop_but.Location = New System.Drawing.Point(150, 2)
        Me.list_cop_but.Name = "list_cop_but"
        Me.list_cop_but.Size = New System.Drawing.Size(35, 35)
        Me.list_cop_but.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.list_cop_but, "Copy current object and create new entry")
        Me.list_cop_but.UseVisualStyleBackColor = False
        '
        'list_zm_but
        '
        Me.list_zm_but.BackColor = System.Drawing.Color.White
        Me.list_zm_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.list_zm_but.Image = My.Resources.Resources.new_zoom_obj
        Me.list_zm_but.Location = New System.Drawing.Point(31, 2)
        Me.list_zm_but.Name = "list_zm_but"
        Me.list_zm_but.Size = New System.Drawing.Size(35, 35)
        Me.list_zm_but.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.list_zm_but, "Zoom current map object")
        Me.list_zm_but.UseVisualStyleBackColor = False
        '
        'list_plot_but
        '
        Me.list_plot_but.BackColor = System.Drawing.Color.White
        Me.list_plot_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.list_plot_but.Image = My.Resources.Resources.new_pick_obj2
        Me.list_plot_but.Location = New System.Drawing.Point(70, 2)
        Me.list_plot_but.Name = "list_plot_but"
        Me.list_plot_but.Size = New System.Drawing.Size(35, 35)
        Me.list_plot_but.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.list_plot_but, "Pick map location")
        Me.list_plot_but.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.White
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = My.Resources.Resources.new_add_data
        Me.Button1.Location = New System.Drawing.Point(110, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(35, 35)
        Me.Button1.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.Button1, "Add a new entry")
        Me.Button1.UseVisualStyleBackColor = False
        '
        'cms_list
        '
        Me.cms_list.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_list.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_list.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cms_add_field, Me.cms_add_field_sep, Me.SelectBlockStartEndToolStripMenuItem, Me.sel_blok_end, Me.ToolStripSeparator9, Me.set_a_sela, Me.ToolStripSeparator1, Me.CopyToolStripMenuItem, Me.CutToolStripMenuItem, Me.ToolStripSeparator6, Me.cms_paste, Me.ToolStripSeparator44, Me.TestToolStripMenuItem, Me.DeleteAllRowsToolStripMenuItem, Me.ToolStripSeparator2, Me.DisableToolStripMenuItem, Me.DisableAllToolStripMenuItem, Me.ToolStripSeparator43, Me.DisableEnableRowToolStripMenuItem, Me.EnableAllToolStripMenuItem, Me.ToolStripSeparator27, Me.MarkToggleToolStripMenuItem, Me.MarkToolStripMenuItem, Me.ToolStripSeparator33, Me.StatusToolStripMenuItem})
        Me.cms_list.Name = "cms_list"
        Me.cms_list.Size = New System.Drawing.Size(375, 538)
        '
        'cms_add_field
        '
        Me.cms_add_field.Name = "cms_add_field"
        Me.cms_add_field.Size = New System.Drawing.Size(374, 30)
        Me.cms_add_field.Text = "Add ### to Field"
        '
        'cms_add_field_sep
        '
        Me.cms_add_field_sep.Name = "cms_add_field_sep"
        Me.cms_add_field_sep.Size = New System.Drawing.Size(371, 6)
        '
        'SelectBlockStartEndToolStripMenuItem
        '
        Me.SelectBlockStartEndToolStripMenuItem.Name = "SelectBlockStartEndToolStripMenuItem"
        Me.SelectBlockStartEndToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.SelectBlockStartEndToolStripMenuItem.Text = "Set Selection Start"
        '
        'sel_blok_end
        '
        Me.sel_blok_end.Name = "sel_blok_end"
        Me.sel_blok_end.Size = New System.Drawing.Size(374, 30)
        Me.sel_blok_end.Text = "Set Selection End"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(371, 6)
        '
        'set_a_sela
        '
        Me.set_a_sela.Image = My.Resources.Resources.set_clm
        Me.set_a_sela.Name = "set_a_sela"
        Me.set_a_sela.Size = New System.Drawing.Size(374, 30)
        Me.set_a_sela.Text = "Set Column Text on Selected Rows"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(371, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = My.Resources.Resources.copy_new
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.CopyToolStripMenuItem.Text = "Copy Row(s)"
        '
        'CutToolStripMenuItem
        '
        Me.CutToolStripMenuItem.Image = My.Resources.Resources.cut_new1
        Me.CutToolStripMenuItem.Name = "CutToolStripMenuItem"
        Me.CutToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.CutToolStripMenuItem.Text = "Cut Row(s)"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(371, 6)
        '
        'cms_paste
        '
        Me.cms_paste.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PasteAboveToolStripMenuItem1, Me.ToolStripSeparator8, Me.ReplaceToolStripMenuItem, Me.ToolStripSeparator17, Me.PasteBelowToolStripMenuItem1})
        Me.cms_paste.Image = My.Resources.Resources.paste_new
        Me.cms_paste.Name = "cms_paste"
        Me.cms_paste.Size = New System.Drawing.Size(374, 30)
        Me.cms_paste.Text = "Paste"
        '
        'PasteAboveToolStripMenuItem1
        '
        Me.PasteAboveToolStripMenuItem1.Name = "PasteAboveToolStripMenuItem1"
        Me.PasteAboveToolStripMenuItem1.Size = New System.Drawing.Size(186, 30)
        Me.PasteAboveToolStripMenuItem1.Text = "Paste Above"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(183, 6)
        '
        'ReplaceToolStripMenuItem
        '
        Me.ReplaceToolStripMenuItem.Name = "ReplaceToolStripMenuItem"
        Me.ReplaceToolStripMenuItem.Size = New System.Drawing.Size(186, 30)
        Me.ReplaceToolStripMenuItem.Text = "Replace"
        '
        'ToolStripSeparator17
        '
        Me.ToolStripSeparator17.Name = "ToolStripSeparator17"
        Me.ToolStripSeparator17.Size = New System.Drawing.Size(183, 6)
        '
        'PasteBelowToolStripMenuItem1
        '
        Me.PasteBelowToolStripMenuItem1.Name = "PasteBelowToolStripMenuItem1"
        Me.PasteBelowToolStripMenuItem1.Size = New System.Drawing.Size(186, 30)
        Me.PasteBelowToolStripMenuItem1.Text = "Paste Below"
        '
        'ToolStripSeparator44
        '
        Me.ToolStripSeparator44.Name = "ToolStripSeparator44"
        Me.ToolStripSeparator44.Size = New System.Drawing.Size(371, 6)
        '
        'TestToolStripMenuItem
        '
        Me.TestToolStripMenuItem.Image = My.Resources.Resources.del_menu
        Me.TestToolStripMenuItem.Name = "TestToolStripMenuItem"
        Me.TestToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.TestToolStripMenuItem.Text = "Delete Selected Row(s)"
        '
        'DeleteAllRowsToolStripMenuItem
        '
        Me.DeleteAllRowsToolStripMenuItem.Name = "DeleteAllRowsToolStripMenuItem"
        Me.DeleteAllRowsToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.DeleteAllRowsToolStripMenuItem.Text = "Delete All Rows"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(371, 6)
        '
        'DisableToolStripMenuItem
        '
        Me.DisableToolStripMenuItem.Name = "DisableToolStripMenuItem"
        Me.DisableToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.DisableToolStripMenuItem.Text = "Disable Selected Row(s)"
        '
        'DisableAllToolStripMenuItem
        '
        Me.DisableAllToolStripMenuItem.Name = "DisableAllToolStripMenuItem"
        Me.DisableAllToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.DisableAllToolStripMenuItem.Text = "Disable All"
        '
        'ToolStripSeparator43
        '
        Me.ToolStripSeparator43.Name = "ToolStripSeparator43"
        Me.ToolStripSeparator43.Size = New System.Drawing.Size(371, 6)
        '
        'DisableEnableRowToolStripMenuItem
        '
        Me.DisableEnableRowToolStripMenuItem.Name = "DisableEnableRowToolStripMenuItem"
        Me.DisableEnableRowToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.DisableEnableRowToolStripMenuItem.Text = "Enable Selected Row(s)"
        '
        'EnableAllToolStripMenuItem
        '
        Me.EnableAllToolStripMenuItem.Name = "EnableAllToolStripMenuItem"
        Me.EnableAllToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.EnableAllToolStripMenuItem.Text = "Enable All"
        '
        'ToolStripSeparator27
        '
        Me.ToolStripSeparator27.Name = "ToolStripSeparator27"
        Me.ToolStripSeparator27.Size = New System.Drawing.Size(371, 6)
        '
        'MarkToggleToolStripMenuItem
        '
        Me.MarkToggleToolStripMenuItem.Image = My.Resources.Resources.mark
        Me.MarkToggleToolStripMenuItem.Name = "MarkToggleToolStripMenuItem"
        Me.MarkToggleToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.MarkToggleToolStripMenuItem.Text = "Mark / UnMark Row"
        '
        'MarkToolStripMenuItem
        '
        Me.MarkToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarkAllToolStripMenuItem, Me.MarkSelectedRowsToolStripMenuItem, Me.ToolStripSeparator19, Me.UnMarkAllToolStripMenuItem, Me.UnMarkSelectedRowsToolStripMenuItem, Me.ToolStripSeparator70, Me.DeleteAllMarkedRowsToolStripMenuItem, Me.ToolStripSeparator71, Me.ReverseAllMarksToolStripMenuItem})
        Me.MarkToolStripMenuItem.Name = "MarkToolStripMenuItem"
        Me.MarkToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.MarkToolStripMenuItem.Text = "Mark Rows"
        '
        'MarkAllToolStripMenuItem
        '
        Me.MarkAllToolStripMenuItem.Name = "MarkAllToolStripMenuItem"
        Me.MarkAllToolStripMenuItem.Size = New System.Drawing.Size(291, 30)
        Me.MarkAllToolStripMenuItem.Text = "Mark All"
        '
        'MarkSelectedRowsToolStripMenuItem
        '
        Me.MarkSelectedRowsToolStripMenuItem.Name = "MarkSelectedRowsToolStripMenuItem"
        Me.MarkSelectedRowsToolStripMenuItem.Size = New System.Drawing.Size(291, 30)
        Me.MarkSelectedRowsToolStripMenuItem.Text = "Mark Selected Row(s)"
        '
        'ToolStripSeparator19
        '
        Me.ToolStripSeparator19.Name = "ToolStripSeparator19"
        Me.ToolStripSeparator19.Size = New System.Drawing.Size(288, 6)
        '
        'UnMarkAllToolStripMenuItem
        '
        Me.UnMarkAllToolStripMenuItem.Name = "UnMarkAllToolStripMenuItem"
        Me.UnMarkAllToolStripMenuItem.Size = New System.Drawing.Size(291, 30)
        Me.UnMarkAllToolStripMenuItem.Text = "UnMark All"
        '
        'UnMarkSelectedRowsToolStripMenuItem
        '
        Me.UnMarkSelectedRowsToolStripMenuItem.Name = "UnMarkSelectedRowsToolStripMenuItem"
        Me.UnMarkSelectedRowsToolStripMenuItem.Size = New System.Drawing.Size(291, 30)
        Me.UnMarkSelectedRowsToolStripMenuItem.Text = "UnMark Selected Row(s)"
        '
        'ToolStripSeparator70
        '
        Me.ToolStripSeparator70.Name = "ToolStripSeparator70"
        Me.ToolStripSeparator70.Size = New System.Drawing.Size(288, 6)
        '
        'DeleteAllMarkedRowsToolStripMenuItem
        '
        Me.DeleteAllMarkedRowsToolStripMenuItem.Image = My.Resources.Resources.del_menu
        Me.DeleteAllMarkedRowsToolStripMenuItem.Name = "DeleteAllMarkedRowsToolStripMenuItem"
        Me.DeleteAllMarkedRowsToolStripMenuItem.Size = New System.Drawing.Size(291, 30)
        Me.DeleteAllMarkedRowsToolStripMenuItem.Text = "Delete All Marked Rows"
        '
        'ToolStripSeparator71
        '
        Me.ToolStripSeparator71.Name = "ToolStripSeparator71"
        Me.ToolStripSeparator71.Size = New System.Drawing.Size(288, 6)
        '
        'ReverseAllMarksToolStripMenuItem
        '
        Me.ReverseAllMarksToolStripMenuItem.Name = "ReverseAllMarksToolStripMenuItem"
        Me.ReverseAllMarksToolStripMenuItem.Size = New System.Drawing.Size(291, 30)
        Me.ReverseAllMarksToolStripMenuItem.Text = "Reverse All Marks"
        '
        'ToolStripSeparator33
        '
        Me.ToolStripSeparator33.Name = "ToolStripSeparator33"
        Me.ToolStripSeparator33.Size = New System.Drawing.Size(371, 6)
        '
        'StatusToolStripMenuItem
        '
        Me.StatusToolStripMenuItem.Name = "StatusToolStripMenuItem"
        Me.StatusToolStripMenuItem.Size = New System.Drawing.Size(374, 30)
        Me.StatusToolStripMenuItem.Text = "Error Status of Current Row"
        '
        'epb_menu_pana
        '
        Me.epb_menu_pana.AutoSize = True
        Me.epb_menu_pana.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.epb_menu_pana.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.epb_menu_pana.Controls.Add(Me.add_image_edit_but)
        Me.epb_menu_pana.Controls.Add(Me.es_mk_but)
        Me.epb_menu_pana.Controls.Add(Me.Label6)
        Me.epb_menu_pana.Controls.Add(Me.es_ds_but)
        Me.epb_menu_pana.Controls.Add(Me.Button42)
        Me.epb_menu_pana.Controls.Add(Me.Button7)
        Me.epb_menu_pana.Controls.Add(Me.Button13)
        Me.epb_menu_pana.Controls.Add(Me.Button19)
        Me.epb_menu_pana.Controls.Add(Me.Button64)
        Me.epb_menu_pana.Controls.Add(Me.Button63)
        Me.epb_menu_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.epb_menu_pana.Location = New System.Drawing.Point(0, 0)
        Me.epb_menu_pana.Margin = New System.Windows.Forms.Padding(0)
        Me.epb_menu_pana.Name = "epb_menu_pana"
        Me.epb_menu_pana.Size = New System.Drawing.Size(166, 43)
        Me.epb_menu_pana.TabIndex = 2
        '
        'add_image_edit_but
        '
        Me.add_image_edit_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.add_image_edit_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.add_image_edit_but.Location = New System.Drawing.Point(463, 1)
        Me.add_image_edit_but.Name = "add_image_edit_but"
        Me.add_image_edit_but.Size = New System.Drawing.Size(100, 35)
        Me.add_image_edit_but.TabIndex = 69
        Me.add_image_edit_but.Text = "Add Images"
        Me.ToolTip1.SetToolTip(Me.add_image_edit_but, "Add Photos to this row")
        Me.add_image_edit_but.UseVisualStyleBackColor = False
        '
        'es_mk_but
        '
        Me.es_mk_but.BackColor = System.Drawing.Color.White
        Me.es_mk_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.es_mk_but.Location = New System.Drawing.Point(422, 1)
        Me.es_mk_but.Name = "es_mk_but"
        Me.es_mk_but.Size = New System.Drawing.Size(35, 35)
        Me.es_mk_but.TabIndex = 53
        Me.es_mk_but.Text = "M"
        Me.ToolTip1.SetToolTip(Me.es_mk_but, "Toggle Mark")
        Me.es_mk_but.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightYellow
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(276, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(102, 30)
        Me.Label6.TabIndex = 52
        Me.Label6.Text = "Functions ..."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'es_ds_but
        '
        Me.es_ds_but.BackColor = System.Drawing.Color.White
        Me.es_ds_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.es_ds_but.Location = New System.Drawing.Point(384, 1)
        Me.es_ds_but.Name = "es_ds_but"
        Me.es_ds_but.Size = New System.Drawing.Size(35, 35)
        Me.es_ds_but.TabIndex = 52
        Me.es_ds_but.Text = "D"
        Me.ToolTip1.SetToolTip(Me.es_ds_but, "Toggle Disable")
        Me.es_ds_but.UseVisualStyleBackColor = False
        '
        'Button42
        '
        Me.Button42.BackColor = System.Drawing.Color.White
        Me.Button42.Image = My.Resources.Resources.new_copyadd_data
        Me.Button42.Location = New System.Drawing.Point(146, 1)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(35, 35)
        Me.Button42.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.Button42, "Copy current object and create new entry")
        Me.Button42.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.White
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Image = My.Resources.Resources.new_zoom_obj
        Me.Button7.Location = New System.Drawing.Point(26, 1)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(35, 35)
        Me.Button7.TabIndex = 17
        Me.ToolTip1.SetToolTip(Me.Button7, "Zoom current map object")
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button13
        '
        Me.Button13.BackColor = System.Drawing.Color.White
        Me.Button13.Image = My.Resources.Resources.new_pick_obj2
        Me.Button13.Location = New System.Drawing.Point(66, 1)
        Me.Button13.Name = "Button13"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
