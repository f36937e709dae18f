<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class axon
    Inherits System.Windows.Forms.Form

    'Required by the Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Every control field here is declared WithEvents, so assigning a different control to one
    ''' moves its Handles-clause event hookups to the new control, and setting it to Nothing drops
    ''' them.
    ''' </summary>
    Friend WithEvents numb_pana_1 As System.Windows.Forms.Panel
    Friend WithEvents preset_butt As System.Windows.Forms.Button
    Friend WithEvents flowp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents np3 As System.Windows.Forms.Panel
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents ok_but As System.Windows.Forms.Button
    Friend WithEvents Button32 As System.Windows.Forms.Button
    Friend WithEvents Button33 As System.Windows.Forms.Button
    Friend WithEvents Button34 As System.Windows.Forms.Button
    Friend WithEvents Button35 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents qpik_pana As System.Windows.Forms.Panel
    Friend WithEvents hist_lb As System.Windows.Forms.ListBox
    Friend WithEvents mult_num_pana As System.Windows.Forms.Panel
    Friend WithEvents mnum_lb As System.Windows.Forms.ListBox
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents use_mn_cb As System.Windows.Forms.CheckBox
    Friend WithEvents main_mult_numa_pana As System.Windows.Forms.Panel
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents xyz_lb As System.Windows.Forms.ListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ztb As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents ytb As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents xtb As System.Windows.Forms.TextBox
    Friend WithEvents xyz_close_but As System.Windows.Forms.Button
    Friend WithEvents xyz_opt_pana As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mxyz_o_cb As System.Windows.Forms.CheckBox
    Friend WithEvents mxyz_l_cb As System.Windows.Forms.CheckBox
    Friend WithEvents mxyz_cl_cb As System.Windows.Forms.CheckBox
    Friend WithEvents cnt_lab As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents eli_lb As System.Windows.Forms.ListBox
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents okbut As System.Windows.Forms.Button
    Friend WithEvents canbut As System.Windows.Forms.Button
    Friend WithEvents cb_taba As System.Windows.Forms.TabControl
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents numbox As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents eli_cb As System.Windows.Forms.ListBox
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents aztb As System.Windows.Forms.TextBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents xyz_clr_but As System.Windows.Forms.Button
    Friend WithEvents xyz_del_but As System.Windows.Forms.Button
    Friend WithEvents xyz_add_but As System.Windows.Forms.Button
    Friend WithEvents xyz_xyz_pana As System.Windows.Forms.Panel
    Friend WithEvents xyz_edit_but As System.Windows.Forms.Button
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents xyz_tab As System.Windows.Forms.TabPage
    Friend WithEvents items_tab As System.Windows.Forms.TabPage
    Friend WithEvents val_tab As System.Windows.Forms.TabPage
    Friend WithEvents txt_tab As System.Windows.Forms.TabPage
    Friend WithEvents axon_taba As System.Windows.Forms.TabControl
    Friend WithEvents list_pana_1 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents xyz_can_but As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents date_tab As System.Windows.Forms.TabPage
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents dtp As System.Windows.Forms.DateTimePicker
    Friend WithEvents rec_1_lab As System.Windows.Forms.Label
    Friend WithEvents rec_3_lab As System.Windows.Forms.Label
    Friend WithEvents rec_2_lab As System.Windows.Forms.Label
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents restart_but As System.Windows.Forms.Button
    Friend WithEvents nest_cb As System.Windows.Forms.ListBox
    Friend WithEvents bak_but As System.Windows.Forms.Button
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents par_lab As System.Windows.Forms.Label
    Friend WithEvents use_par_but As System.Windows.Forms.Button
    Friend WithEvents use_sel_but As System.Windows.Forms.Button
    Friend WithEvents az_pana As System.Windows.Forms.Panel
    Friend WithEvents Button47 As System.Windows.Forms.Button
    Friend WithEvents Button46 As System.Windows.Forms.Button
    Friend WithEvents Button45 As System.Windows.Forms.Button
    Friend WithEvents Button44 As System.Windows.Forms.Button
    Friend WithEvents Button43 As System.Windows.Forms.Button
    Friend WithEvents Button42 As System.Windows.Forms.Button
    Friend WithEvents Button41 As System.Windows.Forms.Button
    Friend WithEvents Button40 As System.Windows.Forms.Button
    Friend WithEvents pb1 As System.Windows.Forms.Button
    Friend WithEvents Button49 As System.Windows.Forms.Button
    Friend WithEvents Button48 As System.Windows.Forms.Button
    Friend WithEvents Button39 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents aa_but As System.Windows.Forms.Button
    Friend WithEvents xyz_paste_all As System.Windows.Forms.Button
    Friend WithEvents xyz_copy_all As System.Windows.Forms.Button
    Friend WithEvents xyz_reset_but As System.Windows.Forms.Button
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Panel16 As System.Windows.Forms.Panel
    Friend WithEvents Panel15 As System.Windows.Forms.Panel
    Friend WithEvents Panel17 As System.Windows.Forms.Panel
    Friend WithEvents cb_med_rb As System.Windows.Forms.RadioButton
    Friend WithEvents cb_large_rb As System.Windows.Forms.RadioButton
    Friend WithEvents cb_small_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents cms_copy_paste As ContextMenuStrip
    Friend WithEvents CancelToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator24 As ToolStripSeparator
    Friend WithEvents cms_clika_fin As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator25 As ToolStripSeparator
    Friend WithEvents cms_clika_cls As ToolStripMenuItem
    Friend WithEvents xyz_cz_but As Button
    Friend WithEvents use_psel_but As Button

    Friend ret_text_count As Integer
    Friend idf_index As Integer
    Friend currline As String
    Friend start_valinc As Single
End Class
