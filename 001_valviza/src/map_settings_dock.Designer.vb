Partial Class map_settings
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.sub_pana = New System.Windows.Forms.Panel
        Me.Panel9 = New System.Windows.Forms.Panel
        Me.hatcha_pana = New System.Windows.Forms.Panel
        Me.hat_sc_pana = New System.Windows.Forms.Panel
        Me.hname_cb = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.hscale_tb = New System.Windows.Forms.TextBox
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.hangle_tb = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Hudc_cb = New System.Windows.Forms.CheckBox
        Me.Button7 = New System.Windows.Forms.Button
        Me.Label62 = New System.Windows.Forms.Label
        Me.hch_ovr_lab = New System.Windows.Forms.Label
        Me.hch_ovr_cb = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.overide_hcb = New System.Windows.Forms.CheckBox
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Hulr_cb = New System.Windows.Forms.CheckBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Label63 = New System.Windows.Forms.Label
        Me.hlaya_cb = New System.Windows.Forms.ComboBox
        Me.uml_cb = New System.Windows.Forms.CheckBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.Panel11 = New System.Windows.Forms.Panel
        Me.hatch_cb = New System.Windows.Forms.CheckBox
        Me.Label61 = New System.Windows.Forms.Label
        Me.laya_pana = New System.Windows.Forms.Panel
        Me.Label65 = New System.Windows.Forms.Label
        Me.lay_cb = New System.Windows.Forms.ComboBox
        Me.ulr_cb = New System.Windows.Forms.CheckBox
        Me.colo_pana = New System.Windows.Forms.Panel
        Me.Label64 = New System.Windows.Forms.Label
        Me.or_col_lab = New System.Windows.Forms.Label
        Me.col_cb = New System.Windows.Forms.ComboBox
        Me.Label16 = New System.Windows.Forms.Label
        Me.udc_cb = New System.Windows.Forms.CheckBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.overide_cb = New System.Windows.Forms.CheckBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.Button14 = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label66 = New System.Windows.Forms.Label
        Me.dr_cb = New System.Windows.Forms.CheckBox
        Me.Button2 = New System.Windows.Forms.Button
        Me.cb_info_lab = New System.Windows.Forms.Label
        Me.set_text_but = New System.Windows.Forms.Button
        Me.sobj_cb = New System.Windows.Forms.CheckBox
        Me.mline_cb = New System.Windows.Forms.CheckBox
        Me.d8_cb = New System.Windows.Forms.ComboBox
        Me.mobj_cb = New System.Windows.Forms.CheckBox
        Me.d8_lab = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cad_sett_pana = New System.Windows.Forms.Panel
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.wd_tb = New System.Windows.Forms.TextBox
        Me.d7_cb = New System.Windows.Forms.ComboBox
        Me.d7_lab = New System.Windows.Forms.Label
        Me.d6_cb = New System.Windows.Forms.ComboBox
        Me.d6_lab = New System.Windows.Forms.Label
        Me.d5_cb = New System.Windows.Forms.ComboBox
        Me.d5_lab = New System.Windows.Forms.Label
        Me.d4_cb = New System.Windows.Forms.ComboBox
        Me.d4_lab = New System.Windows.Forms.Label
        Me.d3_cb = New System.Windows.Forms.ComboBox
        Me.d3_lab = New System.Windows.Forms.Label
        Me.d2_cb = New System.Windows.Forms.ComboBox
        Me.d2_lab = New System.Windows.Forms.Label
        Me.d1_cb = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.desc_tb = New System.Windows.Forms.TextBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.funct_cb = New System.Windows.Forms.ComboBox
        Me.d1_lab = New System.Windows.Forms.Label
        Me.Button20 = New System.Windows.Forms.Button
        Me.aja_edit_but = New System.Windows.Forms.Button
        Me.aja_add_but = New System.Windows.Forms.Button
        Me.aja_pana = New System.Windows.Forms.Panel
        Me.aja_copy_but = New System.Windows.Forms.Button
        Me.aja_del_but = New System.Windows.Forms.Button
        Me.aja_down_but = New System.Windows.Forms.Button
        Me.aja_up_but = New System.Windows.Forms.Button
        Me.cf_sobj_lb = New System.Windows.Forms.CheckedListBox
        Me.mp_pana = New System.Windows.Forms.Panel
        Me.naja_pana = New System.Windows.Forms.Panel
        Me.Button21 = New System.Windows.Forms.Button
        Me.text1_combo = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.text2_combo = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.edit_laya_pana = New System.Windows.Forms.Panel
        Me.layer_linetype_cb = New System.Windows.Forms.ComboBox
        Me.Label75 = New System.Windows.Forms.Label
        Me.Label76 = New System.Windows.Forms.Label
        Me.layer_tr_tb = New System.Windows.Forms.TextBox
        Me.layer_lineweight_cb = New System.Windows.Forms.ComboBox
        Me.layer_desc_tb = New System.Windows.Forms.TextBox
        Me.Label73 = New System.Windows.Forms.Label
        Me.Label71 = New System.Windows.Forms.Label
        Me.Label72 = New System.Windows.Forms.Label
        Me.Label41 = New System.Windows.Forms.Label
        Me.Label39 = New System.Windows.Forms.Label
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.lay_col_lab = New System.Windows.Forms.Label
        Me.lay_col_cb = New System.Windows.Forms.ComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label42 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.layer_scale_tb = New System.Windows.Forms.TextBox
        Me.layer_name_tb = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Lcan_but = New System.Windows.Forms.Button
        Me.L_exp_but = New System.Windows.Forms.Button
        Me.L_imp_but = New System.Windows.Forms.Button
        Me.lcopy_but = New System.Windows.Forms.Button
        Me.ldel_but = New System.Windows.Forms.Button
        Me.ladd_but = New System.Windows.Forms.Button
        Me.lay_edit_but = New System.Windows.Forms.Button
        Me.main_pana = New System.Windows.Forms.Panel
        Me.Label69 = New System.Windows.Forms.Label
        Me.Label68 = New System.Windows.Forms.Label
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label74 = New System.Windows.Forms.Label
        Me.text3_combo = New System.Windows.Forms.ComboBox
        Me.Label67 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.ccdesc_tb = New System.Windows.Forms.TextBox
        Me.ccname_tb = New System.Windows.Forms.TextBox
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.ms_lb = New System.Windows.Forms.ComboBox
        Me.ca_but = New System.Windows.Forms.Button
        Me.safd = New System.Windows.Forms.SaveFileDialog
        Me.oafd = New System.Windows.Forms.OpenFileDialog
        Me.mtab = New System.Windows.Forms.TabControl
        Me.TabPage8 = New System.Windows.Forms.TabPage
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Button4 = New System.Windows.Forms.Button
        Me.gen_ebut = New System.Windows.Forms.Button
        Me.TabPage9 = New System.Windows.Forms.TabPage
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.layer_lb = New System.Windows.Forms.ListBox
        Me.TabPage10 = New System.Windows.Forms.TabPage
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.sym_sub_pana = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label60 = New System.Windows.Forms.Label
        Me.Label59 = New System.Windows.Forms.Label
        Me.Label58 = New System.Windows.Forms.Label
        Me.Label57 = New System.Windows.Forms.Label
        Me.Label56 = New System.Windows.Forms.Label
        Me.Label55 = New System.Windows.Forms.Label
        Me.Label53 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.sym_isc_lab = New System.Windows.Forms.Label
        Me.sym_osc_lab = New System.Windows.Forms.Label
        Me.sym_isc_cb = New System.Windows.Forms.ComboBox
        Me.sym_osc_cb = New System.Windows.Forms.ComboBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.sym_name_tb = New System.Windows.Forms.TextBox
        Me.Button13 = New System.Windows.Forms.Button
        Me.isc_rule_cb = New System.Windows.Forms.CheckBox
        Me.Button15 = New System.Windows.Forms.Button
        Me.is_rule_cb = New System.Windows.Forms.CheckBox
        Me.Button16 = New System.Windows.Forms.Button
        Me.osc_rule_cb = New System.Windows.Forms.CheckBox
        Me.Button17 = New System.Windows.Forms.Button
        Me.os_rule_cb = New System.Windows.Forms.CheckBox
        Me.Label46 = New System.Windows.Forms.Label
        Me.sym_is_cb = New System.Windows.Forms.ComboBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label48 = New System.Windows.Forms.Label
        Me.sym_os_cb = New System.Windows.Forms.ComboBox
        Me.Label49 = New System.Windows.Forms.Label
        Me.sym_rad_cb = New System.Windows.Forms.ComboBox
        Me.Label50 = New System.Windows.Forms.Label
        Me.sym_diam_cb = New System.Windows.Forms.ComboBox
        Me.Label52 = New System.Windows.Forms.Label
        Me.sym_desc_tb = New System.Windows.Forms.TextBox
        Me.Label54 = New System.Windows.Forms.Label
        Me.Panel13 = New System.Windows.Forms.Panel
        Me.sym_lb = New System.Windows.Forms.ListBox
        Me.sym_naja_pana = New System.Windows.Forms.Panel
        Me.Button23 = New System.Windows.Forms.Button
        Me.Button24 = New System.Windows.Forms.Button
        Me.sym_aja_pana = New System.Windows.Forms.Panel
        Me.Button25 = New System.Windows.Forms.Button
        Me.Button26 = New System.Windows.Forms.Button
        Me.Button29 = New System.Windows.Forms.Button
        Me.Button30 = New System.Windows.Forms.Button
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.col_sub_pana = New System.Windows.Forms.Panel
        Me.sc_cci_lab = New System.Windows.Forms.Label
        Me.sc_col_lab = New System.Windows.Forms.Label
        Me.col_name_tb = New System.Windows.Forms.TextBox
        Me.Label70 = New System.Windows.Forms.Label
        Me.Label51 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.Label44 = New System.Windows.Forms.Label
        Me.Label43 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label40 = New System.Windows.Forms.Label
        Me.col_desc_tb = New System.Windows.Forms.TextBox
        Me.Panel10 = New System.Windows.Forms.Panel
        Me.col_lb = New System.Windows.Forms.ListBox
        Me.col_naja_pana = New System.Windows.Forms.Panel
        Me.Button12 = New System.Windows.Forms.Button
        Me.Button18 = New System.Windows.Forms.Button
        Me.col_aja_pana = New System.Windows.Forms.Panel
        Me.Button8 = New System.Windows.Forms.Button
        Me.Button6 = New System.Windows.Forms.Button
        Me.Button22 = New System.Windows.Forms.Button
        Me.Button33 = New System.Windows.Forms.Button
        Me.Button34 = New System.Windows.Forms.Button
        Me.top_pana = New System.Windows.Forms.Panel
        Me.Button3 = New System.Windows.Forms.Button
        Me.col_db = New System.Windows.Forms.ColorDialog
        Me.main_context_menu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.AddNewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.CopyAddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.RenameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.ImportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.ExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.sub_pana.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.hatcha_pana.SuspendLayout()
        Me.hat_sc_pana.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.laya_pana.SuspendLayout()
        Me.colo_pana.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.cad_sett_pana.SuspendLayout()
        Me.aja_pana.SuspendLayout()
        Me.mp_pana.SuspendLayout()
        Me.naja_pana.SuspendLayout()
        Me.edit_laya_pana.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.main_pana.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.mtab.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.sym_sub_pana.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.sym_naja_pana.SuspendLayout()
        Me.sym_aja_pana.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.col_sub_pana.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.col_naja_pana.SuspendLayout()
        Me.col_aja_pana.SuspendLayout()
        Me.top_pana.SuspendLayout()
        Me.main_context_menu.SuspendLayout()
        Me.SuspendLayout()
        '
        'sub_pana
        '
        Me.sub_pana.BackColor = System.Drawing.Color.AntiqueWhite
        Me.sub_pana.Controls.Add(Me.Panel9)
        Me.sub_pana.Controls.Add(Me.cb_info_lab)
        Me.sub_pana.Controls.Add(Me.set_text_but)
        Me.sub_pana.Controls.Add(Me.sobj_cb)
        Me.sub_pana.Controls.Add(Me.mline_cb)
        Me.sub_pana.Controls.Add(Me.d8_cb)
        Me.sub_pana.Controls.Add(Me.mobj_cb)
        Me.sub_pana.Controls.Add(Me.d8_lab)
        Me.sub_pana.Controls.Add(Me.Label20)
        Me.sub_pana.Controls.Add(Me.Label3)
        Me.sub_pana.Controls.Add(Me.cad_sett_pana)
        Me.sub_pana.Controls.Add(Me.d7_cb)
        Me.sub_pana.Controls.Add(Me.d7_lab)
        Me.sub_pana.Controls.Add(Me.d6_cb)
        Me.sub_pana.Controls.Add(Me.d6_lab)
        Me.sub_pana.Controls.Add(Me.d5_cb)
        Me.sub_pana.Controls.Add(Me.d5_lab)
        Me.sub_pana.Controls.Add(Me.d4_cb)
        Me.sub_pana.Controls.Add(Me.d4_lab)
        Me.sub_pana.Controls.Add(Me.d3_cb)
        Me.sub_pana.Controls.Add(Me.d3_lab)
        Me.sub_pana.Controls.Add(Me.d2_cb)
        Me.sub_pana.Controls.Add(Me.d2_lab)
        Me.sub_pana.Controls.Add(Me.d1_cb)
        Me.sub_pana.Controls.Add(Me.Label6)
        Me.sub_pana.Controls.Add(Me.Label10)
        Me.sub_pana.Controls.Add(Me.desc_tb)
        Me.sub_pana.Controls.Add(Me.Label9)
        Me.sub_pana.Controls.Add(Me.funct_cb)
        Me.sub_pana.Controls.Add(Me.d1_lab)
        Me.sub_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sub_pana.Location = New System.Drawing.Point(293, 0)
        Me.sub_pana.Name = "sub_pana"
        Me.sub_pana.Size = New System.Drawing.Size(683, 482)
        Me.sub_pana.TabIndex = 18
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.hatcha_pana)
        Me.Panel9.Controls.Add(Me.laya_pana)
        Me.Panel9.Controls.Add(Me.Panel2)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel9.Location = New System.Drawing.Point(382, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(301, 482)
        Me.Panel9.TabIndex = 74
        '
        'hatcha_pana
        '
        Me.hatcha_pana.BackColor = System.Drawing.Color.FromArgb(CType(CType(217, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.hatcha_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hatcha_pana.Controls.Add(Me.hat_sc_pana)
        Me.hatcha_pana.Controls.Add(Me.Panel7)
        Me.hatcha_pana.Controls.Add(Me.Panel5)
        Me.hatcha_pana.Controls.Add(Me.Panel11)
        Me.hatcha_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.hatcha_pana.Location = New System.Drawing.Point(0, 191)
        Me.hatcha_pana.Name = "hatcha_pana"
        Me.hatcha_pana.Size = New System.Drawing.Size(301, 309)
        Me.hatcha_pana.TabIndex = 63
        '
        'hat_sc_pana
        '
        Me.hat_sc_pana.Controls.Add(Me.hname_cb)
        Me.hat_sc_pana.Controls.Add(Me.Label12)
        Me.hat_sc_pana.Controls.Add(Me.Label37)
        Me.hat_sc_pana.Controls.Add(Me.hscale_tb)
        Me.hat_sc_pana.Controls.Add(Me.Label24)
        Me.hat_sc_pana.Controls.Add(Me.Label21)
        Me.hat_sc_pana.Controls.Add(Me.Label19)
        Me.hat_sc_pana.Controls.Add(Me.hangle_tb)
        Me.hat_sc_pana.Controls.Add(Me.Label25)
        Me.hat_sc_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.hat_sc_pana.Location = New System.Drawing.Point(0, 192)
        Me.hat_sc_pana.Name = "hat_sc_pana"
        Me.hat_sc_pana.Size = New System.Drawing.Size(299, 99)
        Me.hat_sc_pana.TabIndex = 74
        '
        'hname_cb
        '
        Me.hname_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hname_cb.FormattingEnabled = True
        Me.hname_cb.Items.AddRange(New Object() {"", "SOLID", "NET"})
        Me.hname_cb.Location = New System.Drawing.Point(62, 2)
        Me.hname_cb.Name = "hname_cb"
        Me.hname_cb.Size = New System.Drawing.Size(192, 26)
        Me.hname_cb.TabIndex = 71
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(6, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(50, 20)
        Me.Label12.TabIndex = 33
        Me.Label12.Text = "Name:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label37.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label37.Location = New System.Drawing.Point(260, 68)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(24, 23)
        Me.Label37.TabIndex = 75
        Me.Label37.Text = "?"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hscale_tb
        '
        Me.hscale_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hscale_tb.Location = New System.Drawing.Point(62, 34)
        Me.hscale_tb.MaxLength = 80
        Me.hscale_tb.Name = "hscale_tb"
        Me.hscale_tb.Size = New System.Drawing.Size(192, 26)
        Me.hscale_tb.TabIndex = 62
        Me.hscale_tb.Text = "re"
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(260, 36)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(24, 23)
        Me.Label24.TabIndex = 74
        Me.Label24.Text = "?"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(6, 37)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(50, 20)
        Me.Label21.TabIndex = 63
        Me.Label21.Text = "Scale:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(260, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(24, 23)
        Me.Label19.TabIndex = 73
        Me.Label19.Text = "?"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hangle_tb
        '
        Me.hangle_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hangle_tb.Location = New System.Drawing.Point(62, 66)
        Me.hangle_tb.MaxLength = 80
        Me.hangle_tb.Name = "hangle_tb"
        Me.hangle_tb.Size = New System.Drawing.Size(192, 26)
        Me.hangle_tb.TabIndex = 64
        Me.hangle_tb.Text = "re"
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(6, 69)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(50, 20)
        Me.Label25.TabIndex = 65
        Me.Label25.Text = "Angle:"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Linen
        Me.Panel7.Controls.Add(Me.Hudc_cb)
        Me.Panel7.Controls.Add(Me.Button7)
        Me.Panel7.Controls.Add(Me.Label62)
        Me.Panel7.Controls.Add(Me.hch_ovr_lab)
        Me.Panel7.Controls.Add(Me.hch_ovr_cb)
        Me.Panel7.Controls.Add(Me.Label1)
        Me.Panel7.Controls.Add(Me.overide_hcb)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(0, 104)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(299, 88)
        Me.Panel7.TabIndex = 69
        '
        'Hudc_cb
        '
        Me.Hudc_cb.AutoSize = True
        Me.Hudc_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hudc_cb.Location = New System.Drawing.Point(16, 62)
        Me.Hudc_cb.Name = "Hudc_cb"
        Me.Hudc_cb.Size = New System.Drawing.Size(124, 20)
        Me.Hudc_cb.TabIndex = 87
        Me.Hudc_cb.Text = "Use Colour Rule"
        Me.Hudc_cb.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(154, 56)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(113, 30)
        Me.Button7.TabIndex = 86
        Me.Button7.Text = "Set Rule"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label62
        '
        Me.Label62.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label62.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label62.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label62.Location = New System.Drawing.Point(267, 2)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(21, 21)
        Me.Label62.TabIndex = 85
        Me.Label62.Text = "?"
        Me.Label62.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hch_ovr_lab
        '
        Me.hch_ovr_lab.BackColor = System.Drawing.Color.AliceBlue
        Me.hch_ovr_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hch_ovr_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hch_ovr_lab.Location = New System.Drawing.Point(238, 27)
        Me.hch_ovr_lab.Name = "hch_ovr_lab"
        Me.hch_ovr_lab.Size = New System.Drawing.Size(41, 25)
        Me.hch_ovr_lab.TabIndex = 84
        Me.hch_ovr_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hch_ovr_cb
        '
        Me.hch_ovr_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.hch_ovr_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hch_ovr_cb.FormattingEnabled = True
        Me.hch_ovr_cb.Location = New System.Drawing.Point(76, 26)
        Me.hch_ovr_cb.Name = "hch_ovr_cb"
        Me.hch_ovr_cb.Size = New System.Drawing.Size(156, 26)
        Me.hch_ovr_cb.TabIndex = 83
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(15, 31)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 16)
        Me.Label1.TabIndex = 66
        Me.Label1.Text = "Colour:"
        '
        'overide_hcb
        '
        Me.overide_hcb.AutoSize = True
        Me.overide_hcb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.overide_hcb.Location = New System.Drawing.Point(14, 3)
        Me.overide_hcb.Name = "overide_hcb"
        Me.overide_hcb.Size = New System.Drawing.Size(174, 20)
        Me.overide_hcb.TabIndex = 62
        Me.overide_hcb.Text = "Hatch Overide Colour On"
        Me.overide_hcb.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(164, Byte), Integer), CType(CType(194, Byte), Integer), CType(CType(251, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Hulr_cb)
        Me.Panel5.Controls.Add(Me.Button5)
        Me.Panel5.Controls.Add(Me.Label63)
        Me.Panel5.Controls.Add(Me.hlaya_cb)
        Me.Panel5.Controls.Add(Me.uml_cb)
        Me.Panel5.Controls.Add(Me.Label28)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 28)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(299, 76)
        Me.Panel5.TabIndex = 71
        '
        'Hulr_cb
        '
        Me.Hulr_cb.AutoSize = True
        Me.Hulr_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Hulr_cb.Location = New System.Drawing.Point(6, 50)
        Me.Hulr_cb.Name = "Hulr_cb"
        Me.Hulr_cb.Size = New System.Drawing.Size(119, 20)
        Me.Hulr_cb.TabIndex = 88
        Me.Hulr_cb.Text = "Use Layer Rule"
        Me.Hulr_cb.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(141, 43)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(113, 30)
        Me.Button5.TabIndex = 87
        Me.Button5.Text = "Set Rule"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Label63
        '
        Me.Label63.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label63.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label63.Location = New System.Drawing.Point(268, 37)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(21, 21)
        Me.Label63.TabIndex = 86
        Me.Label63.Text = "?"
        Me.Label63.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'hlaya_cb
        '
        Me.hlaya_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hlaya_cb.FormattingEnabled = True
        Me.hlaya_cb.Location = New System.Drawing.Point(49, 2)
        Me.hlaya_cb.Name = "hlaya_cb"
        Me.hlaya_cb.Size = New System.Drawing.Size(240, 23)
        Me.hlaya_cb.Sorted = True
        Me.hlaya_cb.TabIndex = 66
        '
        'uml_cb
        '
        Me.uml_cb.AutoSize = True
        Me.uml_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uml_cb.Location = New System.Drawing.Point(6, 26)
        Me.uml_cb.Name = "uml_cb"
        Me.uml_cb.Size = New System.Drawing.Size(120, 20)
        Me.uml_cb.TabIndex = 70
        Me.uml_cb.Text = "Use Main Layer"
        Me.uml_cb.UseVisualStyleBackColor = True
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(3, 6)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(44, 16)
        Me.Label28.TabIndex = 67
        Me.Label28.Text = "Layer:"
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.hatch_cb)
        Me.Panel11.Controls.Add(Me.Label61)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(299, 28)
        Me.Panel11.TabIndex = 74
        '
        'hatch_cb
        '
        Me.hatch_cb.AutoSize = True
        Me.hatch_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hatch_cb.Location = New System.Drawing.Point(14, 4)
        Me.hatch_cb.Name = "hatch_cb"
        Me.hatch_cb.Size = New System.Drawing.Size(101, 20)
        Me.hatch_cb.TabIndex = 68
        Me.hatch_cb.Text = "Hatch Fill On"
        Me.hatch_cb.UseVisualStyleBackColor = True
        '
        'Label61
        '
        Me.Label61.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label61.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label61.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label61.Location = New System.Drawing.Point(267, 2)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(24, 23)
        Me.Label61.TabIndex = 72
        Me.Label61.Text = "?"
        Me.Label61.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'laya_pana
        '
        Me.laya_pana.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.laya_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.laya_pana.Controls.Add(Me.Label65)
        Me.laya_pana.Controls.Add(Me.lay_cb)
        Me.laya_pana.Controls.Add(Me.ulr_cb)
        Me.laya_pana.Controls.Add(Me.colo_pana)
        Me.laya_pana.Controls.Add(Me.Label11)
        Me.laya_pana.Controls.Add(Me.Button14)
        Me.laya_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.laya_pana.Location = New System.Drawing.Point(0, 43)
        Me.laya_pana.Name = "laya_pana"
        Me.laya_pana.Size = New System.Drawing.Size(301, 148)
        Me.laya_pana.TabIndex = 58
        '
        'Label65
        '
        Me.Label65.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label65.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label65.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.Location = New System.Drawing.Point(272, 33)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(21, 21)
        Me.Label65.TabIndex = 86
        Me.Label65.Text = "?"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lay_cb
        '
        Me.lay_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lay_cb.FormattingEnabled = True
        Me.lay_cb.Location = New System.Drawing.Point(63, 1)
        Me.lay_cb.Name = "lay_cb"
        Me.lay_cb.Size = New System.Drawing.Size(234, 23)
        Me.lay_cb.Sorted = True
        Me.lay_cb.TabIndex = 28
        '
        'ulr_cb
        '
        Me.ulr_cb.AutoSize = True
        Me.ulr_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ulr_cb.Location = New System.Drawing.Point(32, 34)
        Me.ulr_cb.Name = "ulr_cb"
        Me.ulr_cb.Size = New System.Drawing.Size(119, 20)
        Me.ulr_cb.TabIndex = 57
        Me.ulr_cb.Text = "Use Layer Rule"
        Me.ulr_cb.UseVisualStyleBackColor = True
        '
        'colo_pana
        '
        Me.colo_pana.BackColor = System.Drawing.Color.PaleGreen
        Me.colo_pana.Controls.Add(Me.Label64)
        Me.colo_pana.Controls.Add(Me.or_col_lab)
        Me.colo_pana.Controls.Add(Me.col_cb)
        Me.colo_pana.Controls.Add(Me.Label16)
        Me.colo_pana.Controls.Add(Me.udc_cb)
        Me.colo_pana.Controls.Add(Me.Button1)
        Me.colo_pana.Controls.Add(Me.overide_cb)
        Me.colo_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.colo_pana.Location = New System.Drawing.Point(0, 59)
        Me.colo_pana.Name = "colo_pana"
        Me.colo_pana.Size = New System.Drawing.Size(299, 87)
        Me.colo_pana.TabIndex = 61
        '
        'Label64
        '
        Me.Label64.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label64.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label64.Location = New System.Drawing.Point(267, 3)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(21, 21)
        Me.Label64.TabIndex = 88
        Me.Label64.Text = "?"
        Me.Label64.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'or_col_lab
        '
        Me.or_col_lab.BackColor = System.Drawing.Color.AliceBlue
        Me.or_col_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.or_col_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.or_col_lab.Location = New System.Drawing.Point(242, 27)
        Me.or_col_lab.Name = "or_col_lab"
        Me.or_col_lab.Size = New System.Drawing.Size(41, 25)
        Me.or_col_lab.TabIndex = 87
        Me.or_col_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'col_cb
        '
        Me.col_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.col_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.col_cb.FormattingEnabled = True
        Me.col_cb.Location = New System.Drawing.Point(80, 26)
        Me.col_cb.Name = "col_cb"
        Me.col_cb.Size = New System.Drawing.Size(156, 26)
        Me.col_cb.TabIndex = 86
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(27, 31)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 16)
        Me.Label16.TabIndex = 85
        Me.Label16.Text = "Colour:"
        '
        'udc_cb
        '
        Me.udc_cb.AutoSize = True
        Me.udc_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.udc_cb.Location = New System.Drawing.Point(32, 61)
        Me.udc_cb.Name = "udc_cb"
        Me.udc_cb.Size = New System.Drawing.Size(124, 20)
        Me.udc_cb.TabIndex = 68
        Me.udc_cb.Text = "Use Colour Rule"
        Me.udc_cb.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(170, 55)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(113, 30)
        Me.Button1.TabIndex = 67
        Me.Button1.Text = "Set Rule"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'overide_cb
        '
        Me.overide_cb.AutoSize = True
        Me.overide_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.overide_cb.Location = New System.Drawing.Point(14, 3)
        Me.overide_cb.Name = "overide_cb"
        Me.overide_cb.Size = New System.Drawing.Size(136, 20)
        Me.overide_cb.TabIndex = 62
        Me.overide_cb.Text = "Overide Colour On"
        Me.overide_cb.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(5, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(52, 20)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "Layer:"
        '
        'Button14
        '
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.Location = New System.Drawing.Point(158, 28)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(113, 30)
        Me.Button14.TabIndex = 51
        Me.Button14.Text = "Set Rule"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Beige
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label66)
        Me.Panel2.Controls.Add(Me.dr_cb)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(301, 43)
        Me.Panel2.TabIndex = 67
        '
        'Label66
        '
        Me.Label66.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label66.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label66.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label66.Location = New System.Drawing.Point(274, 10)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(21, 21)
        Me.Label66.TabIndex = 86
        Me.Label66.Text = "?"
        Me.Label66.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'dr_cb
        '
        Me.dr_cb.AutoSize = True
        Me.dr_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dr_cb.Location = New System.Drawing.Point(16, 10)
        Me.dr_cb.Name = "dr_cb"
        Me.dr_cb.Size = New System.Drawing.Size(116, 20)
        Me.dr_cb.TabIndex = 59
        Me.dr_cb.Text = "Use Draw Rule"
        Me.dr_cb.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(148, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(113, 30)
        Me.Button2.TabIndex = 58
        Me.Button2.Text = "Set Rule"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'cb_info_lab
        '
        Me.cb_info_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cb_info_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cb_info_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_info_lab.Location = New System.Drawing.Point(357, 184)
        Me.cb_info_lab.Name = "cb_info_lab"
        Me.cb_info_lab.Size = New System.Drawing.Size(21, 23)
        Me.cb_info_lab.TabIndex = 73
        Me.cb_info_lab.Text = "?"
        Me.cb_info_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'set_text_but
        '
        Me.set_text_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.set_text_but.Location = New System.Drawing.Point(22, 196)
        Me.set_text_but.Name = "set_text_but"
        Me.set_text_but.Size = New System.Drawing.Size(116, 32)
        Me.set_text_but.TabIndex = 60
        Me.set_text_but.Text = "Set Text"
        Me.set_text_but.UseVisualStyleBackColor = True
        '
        'sobj_cb
        '
        Me.sobj_cb.AutoSize = True
        Me.sobj_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sobj_cb.Location = New System.Drawing.Point(100, 49)
        Me.sobj_cb.Name = "sobj_cb"
        Me.sobj_cb.Size = New System.Drawing.Size(70, 22)
        Me.sobj_cb.TabIndex = 66
        Me.sobj_cb.Text = "Object"
        Me.sobj_cb.UseVisualStyleBackColor = True
        '
        'mline_cb
        '
        Me.mline_cb.AutoSize = True
        Me.mline_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mline_cb.Location = New System.Drawing.Point(271, 49)
        Me.mline_cb.Name = "mline_cb"
        Me.mline_cb.Size = New System.Drawing.Size(71, 22)
        Me.mline_cb.TabIndex = 64
        Me.mline_cb.Text = "M/Line"
        Me.mline_cb.UseVisualStyleBackColor = True
        '
        'd8_cb
        '
        Me.d8_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d8_cb.FormattingEnabled = True
        Me.d8_cb.Location = New System.Drawing.Point(112, 354)
        Me.d8_cb.Name = "d8_cb"
        Me.d8_cb.Size = New System.Drawing.Size(244, 23)
        Me.d8_cb.TabIndex = 72
        '
        'mobj_cb
        '
        Me.mobj_cb.AutoSize = True
        Me.mobj_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mobj_cb.Location = New System.Drawing.Point(176, 49)
        Me.mobj_cb.Name = "mobj_cb"
        Me.mobj_cb.Size = New System.Drawing.Size(87, 22)
        Me.mobj_cb.TabIndex = 65
        Me.mobj_cb.Text = "M/Object"
        Me.mobj_cb.UseVisualStyleBackColor = True
        '
        'd8_lab
        '
        Me.d8_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d8_lab.Location = New System.Drawing.Point(2, 354)
        Me.d8_lab.Name = "d8_lab"
        Me.d8_lab.Size = New System.Drawing.Size(105, 20)
        Me.d8_lab.TabIndex = 71
        Me.d8_lab.Text = "d8"
        Me.d8_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(348, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(24, 23)
        Me.Label20.TabIndex = 69
        Me.Label20.Text = "?"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(348, 82)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 23)
        Me.Label3.TabIndex = 68
        Me.Label3.Text = "?"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cad_sett_pana
        '
        Me.cad_sett_pana.BackColor = System.Drawing.Color.Bisque
        Me.cad_sett_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cad_sett_pana.Controls.Add(Me.Label29)
        Me.cad_sett_pana.Controls.Add(Me.Label22)
        Me.cad_sett_pana.Controls.Add(Me.Label17)
        Me.cad_sett_pana.Controls.Add(Me.wd_tb)
        Me.cad_sett_pana.Location = New System.Drawing.Point(7, 437)
        Me.cad_sett_pana.Name = "cad_sett_pana"
        Me.cad_sett_pana.Size = New System.Drawing.Size(366, 41)
        Me.cad_sett_pana.TabIndex = 62
        '
        'Label29
        '
        Me.Label29.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label29.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label29.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.Location = New System.Drawing.Point(336, 8)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(24, 23)
        Me.Label29.TabIndex = 69
        Me.Label29.Text = "?"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.DimGray
        Me.Label22.Location = New System.Drawing.Point(3, 3)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(75, 34)
        Me.Label22.TabIndex = 61
        Me.Label22.Text = "CAD Settings"
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(102, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(115, 20)
        Me.Label17.TabIndex = 33
        Me.Label17.Text = "PolyLine Width:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'wd_tb
        '
        Me.wd_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wd_tb.Location = New System.Drawing.Point(223, 6)
        Me.wd_tb.MaxLength = 20
        Me.wd_tb.Name = "wd_tb"
        Me.wd_tb.Size = New System.Drawing.Size(107, 26)
        Me.wd_tb.TabIndex = 32
        Me.wd_tb.Text = "re"
        '
        'd7_cb
        '
        Me.d7_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d7_cb.FormattingEnabled = True
        Me.d7_cb.Location = New System.Drawing.Point(112, 320)
        Me.d7_cb.Name = "d7_cb"
        Me.d7_cb.Size = New System.Drawing.Size(244, 23)
        Me.d7_cb.TabIndex = 50
        '
        'd7_lab
        '
        Me.d7_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d7_lab.Location = New System.Drawing.Point(2, 320)
        Me.d7_lab.Name = "d7_lab"
        Me.d7_lab.Size = New System.Drawing.Size(105, 20)
        Me.d7_lab.TabIndex = 49
        Me.d7_lab.Text = "d7"
        Me.d7_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'd6_cb
        '
        Me.d6_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d6_cb.FormattingEnabled = True
        Me.d6_cb.Location = New System.Drawing.Point(112, 286)
        Me.d6_cb.Name = "d6_cb"
        Me.d6_cb.Size = New System.Drawing.Size(244, 23)
        Me.d6_cb.TabIndex = 48
        '
        'd6_lab
        '
        Me.d6_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d6_lab.Location = New System.Drawing.Point(2, 286)
        Me.d6_lab.Name = "d6_lab"
        Me.d6_lab.Size = New System.Drawing.Size(105, 20)
        Me.d6_lab.TabIndex = 47
        Me.d6_lab.Text = "d6"
        Me.d6_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'd5_cb
        '
        Me.d5_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d5_cb.FormattingEnabled = True
        Me.d5_cb.Location = New System.Drawing.Point(112, 252)
        Me.d5_cb.Name = "d5_cb"
        Me.d5_cb.Size = New System.Drawing.Size(244, 23)
        Me.d5_cb.TabIndex = 46
        '
        'd5_lab
        '
        Me.d5_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d5_lab.Location = New System.Drawing.Point(2, 253)
        Me.d5_lab.Name = "d5_lab"
        Me.d5_lab.Size = New System.Drawing.Size(105, 20)
        Me.d5_lab.TabIndex = 45
        Me.d5_lab.Text = "d5"
        Me.d5_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'd4_cb
        '
        Me.d4_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d4_cb.FormattingEnabled = True
        Me.d4_cb.Location = New System.Drawing.Point(112, 218)
        Me.d4_cb.Name = "d4_cb"
        Me.d4_cb.Size = New System.Drawing.Size(244, 23)
        Me.d4_cb.TabIndex = 44
        '
        'd4_lab
        '
        Me.d4_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d4_lab.Location = New System.Drawing.Point(2, 219)
        Me.d4_lab.Name = "d4_lab"
        Me.d4_lab.Size = New System.Drawing.Size(105, 20)
        Me.d4_lab.TabIndex = 43
        Me.d4_lab.Text = "d4"
        Me.d4_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'd3_cb
        '
        Me.d3_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d3_cb.FormattingEnabled = True
        Me.d3_cb.Location = New System.Drawing.Point(112, 184)
        Me.d3_cb.Name = "d3_cb"
        Me.d3_cb.Size = New System.Drawing.Size(244, 23)
        Me.d3_cb.TabIndex = 42
        '
        'd3_lab
        '
        Me.d3_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d3_lab.Location = New System.Drawing.Point(2, 185)
        Me.d3_lab.Name = "d3_lab"
        Me.d3_lab.Size = New System.Drawing.Size(105, 20)
        Me.d3_lab.TabIndex = 41
        Me.d3_lab.Text = "d3"
        Me.d3_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'd2_cb
        '
        Me.d2_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2_cb.FormattingEnabled = True
        Me.d2_cb.Location = New System.Drawing.Point(112, 150)
        Me.d2_cb.Name = "d2_cb"
        Me.d2_cb.Size = New System.Drawing.Size(244, 23)
        Me.d2_cb.TabIndex = 40
        '
        'd2_lab
        '
        Me.d2_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d2_lab.Location = New System.Drawing.Point(2, 150)
        Me.d2_lab.Name = "d2_lab"
        Me.d2_lab.Size = New System.Drawing.Size(105, 20)
        Me.d2_lab.TabIndex = 39
        Me.d2_lab.Text = "d2"
        Me.d2_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'd1_cb
        '
        Me.d1_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d1_cb.FormattingEnabled = True
        Me.d1_cb.Location = New System.Drawing.Point(112, 116)
        Me.d1_cb.Name = "d1_cb"
        Me.d1_cb.Size = New System.Drawing.Size(244, 23)
        Me.d1_cb.TabIndex = 36
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(1, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(93, 20)
        Me.Label6.TabIndex = 33
        Me.Label6.Text = "Target type:"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(1, 15)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(93, 20)
        Me.Label10.TabIndex = 27
        Me.Label10.Text = "Description:"
        '
        'desc_tb
        '
        Me.desc_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.desc_tb.Location = New System.Drawing.Point(97, 15)
        Me.desc_tb.MaxLength = 80
        Me.desc_tb.Name = "desc_tb"
        Me.desc_tb.Size = New System.Drawing.Size(273, 22)
        Me.desc_tb.TabIndex = 26
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(18, 81)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 20)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Function:"
        '
        'funct_cb
        '
        Me.funct_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.funct_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.funct_cb.FormattingEnabled = True
        Me.funct_cb.Location = New System.Drawing.Point(97, 79)
        Me.funct_cb.Name = "funct_cb"
        Me.funct_cb.Size = New System.Drawing.Size(247, 28)
        Me.funct_cb.TabIndex = 23
        '
        'd1_lab
        '
        Me.d1_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.d1_lab.Location = New System.Drawing.Point(2, 117)
        Me.d1_lab.Name = "d1_lab"
        Me.d1_lab.Size = New System.Drawing.Size(105, 20)
        Me.d1_lab.TabIndex = 18
        Me.d1_lab.Text = "d1"
        Me.d1_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button20.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.Location = New System.Drawing.Point(181, 0)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(112, 35)
        Me.Button20.TabIndex = 62
        Me.Button20.Text = "Update"
        Me.Button20.UseVisualStyleBackColor = False
        '
        'aja_edit_but
        '
        Me.aja_edit_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.aja_edit_but.Dock = System.Windows.Forms.DockStyle.Fill
        Me.aja_edit_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aja_edit_but.Location = New System.Drawing.Point(204, 2)
        Me.aja_edit_but.Name = "aja_edit_but"
        Me.aja_edit_but.Size = New System.Drawing.Size(87, 34)
        Me.aja_edit_but.TabIndex = 25
        Me.aja_edit_but.Text = "Edit"
        Me.aja_edit_but.UseVisualStyleBackColor = False
        '
        'aja_add_but
        '
        Me.aja_add_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.aja_add_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.aja_add_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aja_add_but.Location = New System.Drawing.Point(2, 2)
        Me.aja_add_but.Name = "aja_add_but"
        Me.aja_add_but.Size = New System.Drawing.Size(48, 34)
        Me.aja_add_but.TabIndex = 26
        Me.aja_add_but.Text = "Add"
        Me.aja_add_but.UseVisualStyleBackColor = False
        '
        'aja_pana
        '
        Me.aja_pana.BackColor = System.Drawing.Color.PaleTurquoise
        Me.aja_pana.Controls.Add(Me.aja_edit_but)
        Me.aja_pana.Controls.Add(Me.aja_copy_but)
        Me.aja_pana.Controls.Add(Me.aja_del_but)
        Me.aja_pana.Controls.Add(Me.aja_down_but)
        Me.aja_pana.Controls.Add(Me.aja_up_but)
        Me.aja_pana.Controls.Add(Me.aja_add_but)
        Me.aja_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.aja_pana.Location = New System.Drawing.Point(0, 444)
        Me.aja_pana.Name = "aja_pana"
        Me.aja_pana.Padding = New System.Windows.Forms.Padding(2)
        Me.aja_pana.Size = New System.Drawing.Size(293, 38)
        Me.aja_pana.TabIndex = 32
        '
        'aja_copy_but
        '
        Me.aja_copy_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.aja_copy_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aja_copy_but.Location = New System.Drawing.Point(144, 2)
        Me.aja_copy_but.Name = "aja_copy_but"
        Me.aja_copy_but.Size = New System.Drawing.Size(60, 34)
        Me.aja_copy_but.TabIndex = 30
        Me.aja_copy_but.Text = "Copy"
        Me.aja_copy_but.UseVisualStyleBackColor = True
        '
        'aja_del_but
        '
        Me.aja_del_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.aja_del_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.aja_del_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aja_del_but.Image = My.Resources.Resources.new_delete
        Me.aja_del_but.Location = New System.Drawing.Point(115, 2)
        Me.aja_del_but.Name = "aja_del_but"
        Me.aja_del_but.Size = New System.Drawing.Size(29, 34)
        Me.aja_del_but.TabIndex = 29
        Me.aja_del_but.UseVisualStyleBackColor = False
        '
        'aja_down_but
        '
        Me.aja_down_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.aja_down_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aja_down_but.Image = My.Resources.Resources.down_object1
        Me.aja_down_but.Location = New System.Drawing.Point(82, 2)
        Me.aja_down_but.Name = "aja_down_but"
        Me.aja_down_but.Size = New System.Drawing.Size(33, 34)
        Me.aja_down_but.TabIndex = 28
        Me.aja_down_but.UseVisualStyleBackColor = True
        '
        'aja_up_but
        '
        Me.aja_up_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.aja_up_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aja_up_but.Image = My.Resources.Resources.up_object1
        Me.aja_up_but.Location = New System.Drawing.Point(50, 2)
        Me.aja_up_but.Name = "aja_up_but"
        Me.aja_up_but.Size = New System.Drawing.Size(32, 34)
        Me.aja_up_but.TabIndex = 27
        Me.aja_up_but.UseVisualStyleBackColor = True
        '
        'cf_sobj_lb
        '
        Me.cf_sobj_lb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cf_sobj_lb.FormattingEnabled = True
        Me.cf_sobj_lb.Location = New System.Drawing.Point(0, 0)
        Me.cf_sobj_lb.Name = "cf_sobj_lb"
        Me.cf_sobj_lb.Size = New System.Drawing.Size(293, 409)
        Me.cf_sobj_lb.TabIndex = 63
        '
        'mp_pana
        '
        Me.mp_pana.BackColor = System.Drawing.Color.LightCyan
        Me.mp_pana.Controls.Add(Me.cf_sobj_lb)
        Me.mp_pana.Controls.Add(Me.naja_pana)
        Me.mp_pana.Controls.Add(Me.aja_pana)
        Me.mp_pana.Dock = System.Windows.Forms.DockStyle.Left
        Me.mp_pana.Location = New System.Drawing.Point(0, 0)
        Me.mp_pana.Name = "mp_pana"
        Me.mp_pana.Size = New System.Drawing.Size(293, 482)
        Me.mp_pana.TabIndex = 36
        '
        'naja_pana
        '
        Me.naja_pana.BackColor = System.Drawing.Color.Salmon
        Me.naja_pana.Controls.Add(Me.Button21)
        Me.naja_pana.Controls.Add(Me.Button20)
        Me.naja_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.naja_pana.Location = New System.Drawing.Point(0, 409)
        Me.naja_pana.Name = "naja_pana"
        Me.naja_pana.Size = New System.Drawing.Size(293, 35)
        Me.naja_pana.TabIndex = 37
        '
        'Button21
        '
        Me.Button21.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.Location = New System.Drawing.Point(0, 0)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(82, 35)
        Me.Button21.TabIndex = 63
        Me.Button21.Text = "Cancel"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'text1_combo
        '
        Me.text1_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.text1_combo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.text1_combo.FormattingEnabled = True
        Me.text1_combo.Location = New System.Drawing.Point(188, 63)
        Me.text1_combo.Name = "text1_combo"
        Me.text1_combo.Size = New System.Drawing.Size(170, 28)
        Me.text1_combo.TabIndex = 20
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(58, 66)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 20)
        Me.Label4.TabIndex = 21
        Me.Label4.Text = "First Section:"
        '
        'text2_combo
        '
        Me.text2_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.text2_combo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.text2_combo.FormattingEnabled = True
        Me.text2_combo.Location = New System.Drawing.Point(188, 97)
        Me.text2_combo.Name = "text2_combo"
        Me.text2_combo.Size = New System.Drawing.Size(170, 28)
        Me.text2_combo.TabIndex = 22
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(58, 100)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(126, 20)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Second Section:"
        '
        'edit_laya_pana
        '
        Me.edit_laya_pana.BackColor = System.Drawing.Color.WhiteSmoke
        Me.edit_laya_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.edit_laya_pana.Controls.Add(Me.layer_linetype_cb)
        Me.edit_laya_pana.Controls.Add(Me.Label75)
        Me.edit_laya_pana.Controls.Add(Me.Label76)
        Me.edit_laya_pana.Controls.Add(Me.layer_tr_tb)
        Me.edit_laya_pana.Controls.Add(Me.layer_lineweight_cb)
        Me.edit_laya_pana.Controls.Add(Me.layer_desc_tb)
        Me.edit_laya_pana.Controls.Add(Me.Label73)
        Me.edit_laya_pana.Controls.Add(Me.Label71)
        Me.edit_laya_pana.Controls.Add(Me.Label72)
        Me.edit_laya_pana.Controls.Add(Me.Label41)
        Me.edit_laya_pana.Controls.Add(Me.Label39)
        Me.edit_laya_pana.Controls.Add(Me.Label38)
        Me.edit_laya_pana.Controls.Add(Me.Label30)
        Me.edit_laya_pana.Controls.Add(Me.lay_col_lab)
        Me.edit_laya_pana.Controls.Add(Me.lay_col_cb)
        Me.edit_laya_pana.Controls.Add(Me.Panel1)
        Me.edit_laya_pana.Controls.Add(Me.layer_name_tb)
        Me.edit_laya_pana.Controls.Add(Me.Label7)
        Me.edit_laya_pana.Controls.Add(Me.Label8)
        Me.edit_laya_pana.Controls.Add(Me.Label27)
        Me.edit_laya_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.edit_laya_pana.Location = New System.Drawing.Point(610, 3)
        Me.edit_laya_pana.Name = "edit_laya_pana"
        Me.edit_laya_pana.Size = New System.Drawing.Size(363, 476)
        Me.edit_laya_pana.TabIndex = 61
        '
        'layer_linetype_cb
        '
        Me.layer_linetype_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_linetype_cb.FormattingEnabled = True
        Me.layer_linetype_cb.Items.AddRange(New Object() {"CONTINUOUS"})
        Me.layer_linetype_cb.Location = New System.Drawing.Point(122, 144)
        Me.layer_linetype_cb.Name = "layer_linetype_cb"
        Me.layer_linetype_cb.Size = New System.Drawing.Size(207, 26)
        Me.layer_linetype_cb.TabIndex = 97
        '
        'Label75
        '
        Me.Label75.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label75.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label75.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label75.Location = New System.Drawing.Point(339, 219)
        Me.Label75.Name = "Label75"
        Me.Label75.Size = New System.Drawing.Size(18, 22)
        Me.Label75.TabIndex = 96
        Me.Label75.Text = "?"
        Me.Label75.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label76
        '
        Me.Label76.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label76.Location = New System.Drawing.Point(14, 218)
        Me.Label76.Name = "Label76"
        Me.Label76.Size = New System.Drawing.Size(104, 20)
        Me.Label76.TabIndex = 95
        Me.Label76.Text = "Transparency:"
        Me.Label76.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'layer_tr_tb
        '
        Me.layer_tr_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_tr_tb.Location = New System.Drawing.Point(124, 216)
        Me.layer_tr_tb.MaxLength = 100
        Me.layer_tr_tb.Name = "layer_tr_tb"
        Me.layer_tr_tb.Size = New System.Drawing.Size(157, 26)
        Me.layer_tr_tb.TabIndex = 94
        Me.layer_tr_tb.Text = "??????"
        '
        'layer_lineweight_cb
        '
        Me.layer_lineweight_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.layer_lineweight_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_lineweight_cb.FormattingEnabled = True
        Me.layer_lineweight_cb.Items.AddRange(New Object() {"default", "0", "0.05", "0.09", "0.13", "0.15", "0.18", "0.2", "0.25", "0.3", "0.35", "0.4", "0.5", "0.53", "0.6", "0.7", "0.8", "0.9", "1", "1.06", "1.2", "1.4", "1.58", "2", "2.11"})
        Me.layer_lineweight_cb.Location = New System.Drawing.Point(124, 180)
        Me.layer_lineweight_cb.Name = "layer_lineweight_cb"
        Me.layer_lineweight_cb.Size = New System.Drawing.Size(157, 26)
        Me.layer_lineweight_cb.TabIndex = 93
        '
        'layer_desc_tb
        '
        Me.layer_desc_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_desc_tb.Location = New System.Drawing.Point(5, 282)
        Me.layer_desc_tb.MaxLength = 500
        Me.layer_desc_tb.Multiline = True
        Me.layer_desc_tb.Name = "layer_desc_tb"
        Me.layer_desc_tb.Size = New System.Drawing.Size(352, 64)
        Me.layer_desc_tb.TabIndex = 91
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label73.Location = New System.Drawing.Point(5, 263)
        Me.Label73.Name = "Label73"
        Me.Label73.Size = New System.Drawing.Size(75, 16)
        Me.Label73.TabIndex = 92
        Me.Label73.Text = "Description"
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(339, 182)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(18, 22)
        Me.Label71.TabIndex = 90
        Me.Label71.Text = "?"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label72
        '
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(13, 182)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(104, 20)
        Me.Label72.TabIndex = 89
        Me.Label72.Text = "Lineweight:"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(339, 68)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(18, 22)
        Me.Label41.TabIndex = 87
        Me.Label41.Text = "?"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(339, 106)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(18, 22)
        Me.Label39.TabIndex = 86
        Me.Label39.Text = "?"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label38
        '
        Me.Label38.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label38.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label38.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label38.Location = New System.Drawing.Point(339, 148)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(18, 22)
        Me.Label38.TabIndex = 85
        Me.Label38.Text = "?"
        Me.Label38.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.DimGray
        Me.Label30.Location = New System.Drawing.Point(0, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(150, 20)
        Me.Label30.TabIndex = 83
        Me.Label30.Text = "Set Layer Attributes"
        '
        'lay_col_lab
        '
        Me.lay_col_lab.BackColor = System.Drawing.Color.AliceBlue
        Me.lay_col_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lay_col_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lay_col_lab.Location = New System.Drawing.Point(287, 105)
        Me.lay_col_lab.Name = "lay_col_lab"
        Me.lay_col_lab.Size = New System.Drawing.Size(42, 25)
        Me.lay_col_lab.TabIndex = 82
        Me.lay_col_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lay_col_cb
        '
        Me.lay_col_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.lay_col_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lay_col_cb.FormattingEnabled = True
        Me.lay_col_cb.Location = New System.Drawing.Point(124, 104)
        Me.lay_col_cb.Name = "lay_col_cb"
        Me.lay_col_cb.Size = New System.Drawing.Size(157, 26)
        Me.lay_col_cb.TabIndex = 80
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Bisque
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label42)
        Me.Panel1.Controls.Add(Me.Label23)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.layer_scale_tb)
        Me.Panel1.Location = New System.Drawing.Point(5, 388)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(352, 68)
        Me.Panel1.TabIndex = 66
        '
        'Label42
        '
        Me.Label42.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label42.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label42.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label42.Location = New System.Drawing.Point(329, 1)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(18, 22)
        Me.Label42.TabIndex = 62
        Me.Label42.Text = "?"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.DimGray
        Me.Label23.Location = New System.Drawing.Point(7, 3)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(171, 20)
        Me.Label23.TabIndex = 61
        Me.Label23.Text = "Linetype Scale Overide"
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.Location = New System.Drawing.Point(-13, 34)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(130, 20)
        Me.Label26.TabIndex = 31
        Me.Label26.Text = "Linetype Scale:"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'layer_scale_tb
        '
        Me.layer_scale_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_scale_tb.Location = New System.Drawing.Point(133, 30)
        Me.layer_scale_tb.MaxLength = 100
        Me.layer_scale_tb.Name = "layer_scale_tb"
        Me.layer_scale_tb.Size = New System.Drawing.Size(197, 26)
        Me.layer_scale_tb.TabIndex = 30
        Me.layer_scale_tb.Text = "rr"
        '
        'layer_name_tb
        '
        Me.layer_name_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_name_tb.Location = New System.Drawing.Point(5, 68)
        Me.layer_name_tb.MaxLength = 100
        Me.layer_name_tb.Name = "layer_name_tb"
        Me.layer_name_tb.Size = New System.Drawing.Size(324, 24)
        Me.layer_name_tb.TabIndex = 34
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(5, 48)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(48, 18)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Name"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(59, 108)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 18)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Colour:"
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(14, 147)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(104, 20)
        Me.Label27.TabIndex = 29
        Me.Label27.Text = "Linetype:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.LightYellow
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Lcan_but)
        Me.Panel4.Controls.Add(Me.L_exp_but)
        Me.Panel4.Controls.Add(Me.L_imp_but)
        Me.Panel4.Controls.Add(Me.lcopy_but)
        Me.Panel4.Controls.Add(Me.ldel_but)
        Me.Panel4.Controls.Add(Me.ladd_but)
        Me.Panel4.Controls.Add(Me.lay_edit_but)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(518, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(89, 476)
        Me.Panel4.TabIndex = 33
        '
        'Lcan_but
        '
        Me.Lcan_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Lcan_but.Location = New System.Drawing.Point(3, 230)
        Me.Lcan_but.Name = "Lcan_but"
        Me.Lcan_but.Size = New System.Drawing.Size(80, 32)
        Me.Lcan_but.TabIndex = 34
        Me.Lcan_but.Text = "Cancel"
        Me.Lcan_but.UseVisualStyleBackColor = True
        '
        'L_exp_but
        '
        Me.L_exp_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_exp_but.Location = New System.Drawing.Point(3, 401)
        Me.L_exp_but.Name = "L_exp_but"
        Me.L_exp_but.Size = New System.Drawing.Size(80, 64)
        Me.L_exp_but.TabIndex = 33
        Me.L_exp_but.Text = "Export All to Clipboard"
        Me.L_exp_but.UseVisualStyleBackColor = True
        '
        'L_imp_but
        '
        Me.L_imp_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.L_imp_but.Location = New System.Drawing.Point(3, 333)
        Me.L_imp_but.Name = "L_imp_but"
        Me.L_imp_but.Size = New System.Drawing.Size(80, 62)
        Me.L_imp_but.TabIndex = 32
        Me.L_imp_but.Text = "Import All from Clipboard"
        Me.L_imp_but.UseVisualStyleBackColor = True
        '
        'lcopy_but
        '
        Me.lcopy_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lcopy_but.Location = New System.Drawing.Point(3, 44)
        Me.lcopy_but.Name = "lcopy_but"
        Me.lcopy_but.Size = New System.Drawing.Size(80, 32)
        Me.lcopy_but.TabIndex = 31
        Me.lcopy_but.Text = "Copy"
        Me.lcopy_but.UseVisualStyleBackColor = True
        '
        'ldel_but
        '
        Me.ldel_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ldel_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ldel_but.Location = New System.Drawing.Point(3, 82)
        Me.ldel_but.Name = "ldel_but"
        Me.ldel_but.Size = New System.Drawing.Size(80, 32)
        Me.ldel_but.TabIndex = 29
        Me.ldel_but.Text = "Delete"
        Me.ldel_but.UseVisualStyleBackColor = False
        '
        'ladd_but
        '
        Me.ladd_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ladd_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ladd_but.Location = New System.Drawing.Point(3, 6)
        Me.ladd_but.Name = "ladd_but"
        Me.ladd_but.Size = New System.Drawing.Size(80, 32)
        Me.ladd_but.TabIndex = 26
        Me.ladd_but.Text = "Add"
        Me.ladd_but.UseVisualStyleBackColor = False
        '
        'lay_edit_but
        '
        Me.lay_edit_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lay_edit_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lay_edit_but.Location = New System.Drawing.Point(3, 161)
        Me.lay_edit_but.Name = "lay_edit_but"
        Me.lay_edit_but.Size = New System.Drawing.Size(80, 63)
        Me.lay_edit_but.TabIndex = 25
        Me.lay_edit_but.Text = "Edit"
        Me.lay_edit_but.UseVisualStyleBackColor = False
        '
        'main_pana
        '
        Me.main_pana.BackColor = System.Drawing.Color.AliceBlue
        Me.main_pana.Controls.Add(Me.Label69)
        Me.main_pana.Controls.Add(Me.Label68)
        Me.main_pana.Controls.Add(Me.Panel8)
        Me.main_pana.Controls.Add(Me.ccdesc_tb)
        Me.main_pana.Controls.Add(Me.ccname_tb)
        Me.main_pana.Controls.Add(Me.Label18)
        Me.main_pana.Controls.Add(Me.Label15)
        Me.main_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.main_pana.Location = New System.Drawing.Point(3, 3)
        Me.main_pana.Name = "main_pana"
        Me.main_pana.Size = New System.Drawing.Size(970, 416)
        Me.main_pana.TabIndex = 20
        '
        'Label69
        '
        Me.Label69.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label69.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label69.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label69.Location = New System.Drawing.Point(448, 152)
        Me.Label69.Name = "Label69"
        Me.Label69.Size = New System.Drawing.Size(21, 21)
        Me.Label69.TabIndex = 89
        Me.Label69.Text = "?"
        Me.Label69.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label68
        '
        Me.Label68.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label68.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label68.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label68.Location = New System.Drawing.Point(448, 81)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(21, 21)
        Me.Label68.TabIndex = 88
        Me.Label68.Text = "?"
        Me.Label68.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.Lavender
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Label74)
        Me.Panel8.Controls.Add(Me.text3_combo)
        Me.Panel8.Controls.Add(Me.Label67)
        Me.Panel8.Controls.Add(Me.Label32)
        Me.Panel8.Controls.Add(Me.text1_combo)
        Me.Panel8.Controls.Add(Me.Label5)
        Me.Panel8.Controls.Add(Me.text2_combo)
        Me.Panel8.Controls.Add(Me.Label4)
        Me.Panel8.Location = New System.Drawing.Point(521, 76)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(423, 197)
        Me.Panel8.TabIndex = 25
        '
        'Label74
        '
        Me.Label74.AutoSize = True
        Me.Label74.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label74.Location = New System.Drawing.Point(58, 134)
        Me.Label74.Name = "Label74"
        Me.Label74.Size = New System.Drawing.Size(106, 20)
        Me.Label74.TabIndex = 89
        Me.Label74.Text = "Third Section:"
        '
        'text3_combo
        '
        Me.text3_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.text3_combo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.text3_combo.FormattingEnabled = True
        Me.text3_combo.Location = New System.Drawing.Point(188, 131)
        Me.text3_combo.Name = "text3_combo"
        Me.text3_combo.Size = New System.Drawing.Size(170, 28)
        Me.text3_combo.TabIndex = 88
        '
        'Label67
        '
        Me.Label67.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label67.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label67.Location = New System.Drawing.Point(397, 5)
        Me.Label67.Name = "Label67"
        Me.Label67.Size = New System.Drawing.Size(21, 21)
        Me.Label67.TabIndex = 87
        Me.Label67.Text = "?"
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label32.Location = New System.Drawing.Point(3, 5)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(134, 20)
        Me.Label32.TabIndex = 25
        Me.Label32.Text = "Map Object Menu"
        '
        'ccdesc_tb
        '
        Me.ccdesc_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ccdesc_tb.Location = New System.Drawing.Point(53, 152)
        Me.ccdesc_tb.MaxLength = 250
        Me.ccdesc_tb.Multiline = True
        Me.ccdesc_tb.Name = "ccdesc_tb"
        Me.ccdesc_tb.Size = New System.Drawing.Size(389, 219)
        Me.ccdesc_tb.TabIndex = 28
        '
        'ccname_tb
        '
        Me.ccname_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ccname_tb.Location = New System.Drawing.Point(53, 76)
        Me.ccname_tb.MaxLength = 50
        Me.ccname_tb.Name = "ccname_tb"
        Me.ccname_tb.Size = New System.Drawing.Size(389, 29)
        Me.ccname_tb.TabIndex = 27
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label18.Location = New System.Drawing.Point(55, 126)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(93, 20)
        Me.Label18.TabIndex = 19
        Me.Label18.Text = "Description:"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.ForeColor = System.Drawing.SystemColors.ControlDarkDark
        Me.Label15.Location = New System.Drawing.Point(55, 53)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(55, 20)
        Me.Label15.TabIndex = 18
        Me.Label15.Text = "Name:"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(43, 14)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(165, 20)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "Select Drawing Group"
        '
        'ms_lb
        '
        Me.ms_lb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ms_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ms_lb.FormattingEnabled = True
        Me.ms_lb.Location = New System.Drawing.Point(221, 11)
        Me.ms_lb.Name = "ms_lb"
        Me.ms_lb.Size = New System.Drawing.Size(378, 28)
        Me.ms_lb.TabIndex = 12
        '
        'ca_but
        '
        Me.ca_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ca_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ca_but.Location = New System.Drawing.Point(615, 11)
        Me.ca_but.Name = "ca_but"
        Me.ca_but.Size = New System.Drawing.Size(127, 27)
        Me.ca_but.TabIndex = 9
        Me.ca_but.Text = "Actions..."
        Me.ca_but.UseVisualStyleBackColor = False
        '
        'oafd
        '
        Me.oafd.FileName = "OpenFileDialog1"
        '
        'mtab
        '
        Me.mtab.Controls.Add(Me.TabPage8)
        Me.mtab.Controls.Add(Me.TabPage9)
        Me.mtab.Controls.Add(Me.TabPage10)
        Me.mtab.Controls.Add(Me.TabPage1)
        Me.mtab.Controls.Add(Me.TabPage2)
        Me.mtab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtab.Location = New System.Drawing.Point(0, 50)
        Me.mtab.Name = "mtab"
        Me.mtab.SelectedIndex = 0
        Me.mtab.Size = New System.Drawing.Size(984, 511)
        Me.mtab.TabIndex = 37
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.main_pana)
        Me.TabPage8.Controls.Add(Me.Panel3)
        Me.TabPage8.Location = New System.Drawing.Point(4, 25)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage8.Size = New System.Drawing.Size(976, 482)
        Me.TabPage8.TabIndex = 0
        Me.TabPage8.Text = "General"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Linen
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.gen_ebut)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(3, 419)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(970, 60)
        Me.Panel3.TabIndex = 21
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(0, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(113, 60)
        Me.Button4.TabIndex = 65
        Me.Button4.Text = "Cancel"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'gen_ebut
        '
        Me.gen_ebut.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.gen_ebut.Dock = System.Windows.Forms.DockStyle.Right
        Me.gen_ebut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gen_ebut.Location = New System.Drawing.Point(838, 0)
        Me.gen_ebut.Name = "gen_ebut"
        Me.gen_ebut.Size = New System.Drawing.Size(132, 60)
        Me.gen_ebut.TabIndex = 64
        Me.gen_ebut.Text = "Edit"
        Me.gen_ebut.UseVisualStyleBackColor = False
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.edit_laya_pana)
        Me.TabPage9.Controls.Add(Me.Panel6)
        Me.TabPage9.Location = New System.Drawing.Point(4, 25)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage9.Size = New System.Drawing.Size(976, 482)
        Me.TabPage9.TabIndex = 1
        Me.TabPage9.Text = "Layers"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.Moccasin
        Me.Panel6.Controls.Add(Me.layer_lb)
        Me.Panel6.Controls.Add(Me.Panel4)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(607, 476)
        Me.Panel6.TabIndex = 62
        '
        'layer_lb
        '
        Me.layer_lb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.layer_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_lb.FormattingEnabled = True
        Me.layer_lb.ItemHeight = 18
        Me.layer_lb.Location = New System.Drawing.Point(0, 0)
        Me.layer_lb.Name = "layer_lb"
        Me.layer_lb.Size = New System.Drawing.Size(518, 476)
        Me.layer_lb.Sorted = True
        Me.layer_lb.TabIndex = 0
        '
        'TabPage10
        '
        Me.TabPage10.Controls.Add(Me.sub_pana)
        Me.TabPage10.Controls.Add(Me.mp_pana)
        Me.TabPage10.Location = New System.Drawing.Point(4, 25)
        Me.TabPage10.Name = "TabPage10"
        Me.TabPage10.Size = New System.Drawing.Size(976, 482)
        Me.TabPage10.TabIndex = 2
        Me.TabPage10.Text = "Drawing Functions"
        Me.TabPage10.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.sym_sub_pana)
        Me.TabPage1.Controls.Add(Me.Panel13)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(976, 482)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Symbols"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'sym_sub_pana
        '
        Me.sym_sub_pana.BackColor = System.Drawing.Color.AntiqueWhite
        Me.sym_sub_pana.Controls.Add(Me.Label2)
        Me.sym_sub_pana.Controls.Add(Me.Label60)
        Me.sym_sub_pana.Controls.Add(Me.Label59)
        Me.sym_sub_pana.Controls.Add(Me.Label58)
        Me.sym_sub_pana.Controls.Add(Me.Label57)
        Me.sym_sub_pana.Controls.Add(Me.Label56)
        Me.sym_sub_pana.Controls.Add(Me.Label55)
        Me.sym_sub_pana.Controls.Add(Me.Label53)
        Me.sym_sub_pana.Controls.Add(Me.Label34)
        Me.sym_sub_pana.Controls.Add(Me.sym_isc_lab)
        Me.sym_sub_pana.Controls.Add(Me.sym_osc_lab)
        Me.sym_sub_pana.Controls.Add(Me.sym_isc_cb)
        Me.sym_sub_pana.Controls.Add(Me.sym_osc_cb)
        Me.sym_sub_pana.Controls.Add(Me.Label33)
        Me.sym_sub_pana.Controls.Add(Me.sym_name_tb)
        Me.sym_sub_pana.Controls.Add(Me.Button13)
        Me.sym_sub_pana.Controls.Add(Me.isc_rule_cb)
        Me.sym_sub_pana.Controls.Add(Me.Button15)
        Me.sym_sub_pana.Controls.Add(Me.is_rule_cb)
        Me.sym_sub_pana.Controls.Add(Me.Button16)
        Me.sym_sub_pana.Controls.Add(Me.osc_rule_cb)
        Me.sym_sub_pana.Controls.Add(Me.Button17)
        Me.sym_sub_pana.Controls.Add(Me.os_rule_cb)
        Me.sym_sub_pana.Controls.Add(Me.Label46)
        Me.sym_sub_pana.Controls.Add(Me.sym_is_cb)
        Me.sym_sub_pana.Controls.Add(Me.Label47)
        Me.sym_sub_pana.Controls.Add(Me.Label48)
        Me.sym_sub_pana.Controls.Add(Me.sym_os_cb)
        Me.sym_sub_pana.Controls.Add(Me.Label49)
        Me.sym_sub_pana.Controls.Add(Me.sym_rad_cb)
        Me.sym_sub_pana.Controls.Add(Me.Label50)
        Me.sym_sub_pana.Controls.Add(Me.sym_diam_cb)
        Me.sym_sub_pana.Controls.Add(Me.Label52)
        Me.sym_sub_pana.Controls.Add(Me.sym_desc_tb)
        Me.sym_sub_pana.Controls.Add(Me.Label54)
        Me.sym_sub_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sym_sub_pana.Location = New System.Drawing.Point(336, 0)
        Me.sym_sub_pana.Name = "sym_sub_pana"
        Me.sym_sub_pana.Size = New System.Drawing.Size(640, 482)
        Me.sym_sub_pana.TabIndex = 18
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.DimGray
        Me.Label2.Location = New System.Drawing.Point(460, 7)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(172, 43)
        Me.Label2.TabIndex = 92
        Me.Label2.Text = "Symbols and Colours are saved with the template and shared between all map setting" & _
            "s."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label60
        '
        Me.Label60.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label60.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label60.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label60.Location = New System.Drawing.Point(614, 393)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(18, 22)
        Me.Label60.TabIndex = 91
        Me.Label60.Text = "?"
        Me.Label60.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label59
        '
        Me.Label59.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label59.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label59.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label59.Location = New System.Drawing.Point(614, 362)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(18, 22)
        Me.Label59.TabIndex = 90
        Me.Label59.Text = "?"
        Me.Label59.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label58
        '
        Me.Label58.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label58.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label58.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label58.Location = New System.Drawing.Point(615, 315)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(18, 22)
        Me.Label58.TabIndex = 89
        Me.Label58.Text = "?"
        Me.Label58.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label57
        '
        Me.Label57.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label57.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label57.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label57.Location = New System.Drawing.Point(615, 281)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(18, 22)
        Me.Label57.TabIndex = 88
        Me.Label57.Text = "?"
        Me.Label57.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label56
        '
        Me.Label56.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label56.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label56.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label56.Location = New System.Drawing.Point(391, 198)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(18, 22)
        Me.Label56.TabIndex = 87
        Me.Label56.Text = "?"
        Me.Label56.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(391, 134)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(18, 22)
        Me.Label55.TabIndex = 86
        Me.Label55.Text = "?"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label53
        '
        Me.Label53.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label53.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label53.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label53.Location = New System.Drawing.Point(460, 102)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(18, 22)
        Me.Label53.TabIndex = 85
        Me.Label53.Text = "?"
        Me.Label53.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.DimGray
        Me.Label34.Location = New System.Drawing.Point(8, 7)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(163, 20)
        Me.Label34.TabIndex = 84
        Me.Label34.Text = "Set Symbol Attributes"
        '
        'sym_isc_lab
        '
        Me.sym_isc_lab.BackColor = System.Drawing.Color.AliceBlue
        Me.sym_isc_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sym_isc_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_isc_lab.Location = New System.Drawing.Point(344, 396)
        Me.sym_isc_lab.Name = "sym_isc_lab"
        Me.sym_isc_lab.Size = New System.Drawing.Size(41, 25)
        Me.sym_isc_lab.TabIndex = 82
        Me.sym_isc_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sym_osc_lab
        '
        Me.sym_osc_lab.BackColor = System.Drawing.Color.AliceBlue
        Me.sym_osc_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sym_osc_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_osc_lab.Location = New System.Drawing.Point(344, 316)
        Me.sym_osc_lab.Name = "sym_osc_lab"
        Me.sym_osc_lab.Size = New System.Drawing.Size(42, 25)
        Me.sym_osc_lab.TabIndex = 81
        Me.sym_osc_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sym_isc_cb
        '
        Me.sym_isc_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sym_isc_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_isc_cb.FormattingEnabled = True
        Me.sym_isc_cb.Location = New System.Drawing.Point(182, 395)
        Me.sym_isc_cb.Name = "sym_isc_cb"
        Me.sym_isc_cb.Size = New System.Drawing.Size(156, 26)
        Me.sym_isc_cb.TabIndex = 80
        '
        'sym_osc_cb
        '
        Me.sym_osc_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sym_osc_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_osc_cb.FormattingEnabled = True
        Me.sym_osc_cb.Location = New System.Drawing.Point(181, 315)
        Me.sym_osc_cb.Name = "sym_osc_cb"
        Me.sym_osc_cb.Size = New System.Drawing.Size(157, 26)
        Me.sym_osc_cb.TabIndex = 79
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.Location = New System.Drawing.Point(116, 134)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(55, 20)
        Me.Label33.TabIndex = 78
        Me.Label33.Text = "Name:"
        '
        'sym_name_tb
        '
        Me.sym_name_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_name_tb.Location = New System.Drawing.Point(181, 131)
        Me.sym_name_tb.MaxLength = 80
        Me.sym_name_tb.Name = "sym_name_tb"
        Me.sym_name_tb.Size = New System.Drawing.Size(204, 26)
        Me.sym_name_tb.TabIndex = 77
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Location = New System.Drawing.Point(496, 391)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(113, 26)
        Me.Button13.TabIndex = 74
        Me.Button13.Text = "Set Rule"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'isc_rule_cb
        '
        Me.isc_rule_cb.AutoSize = True
        Me.isc_rule_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.isc_rule_cb.Location = New System.Drawing.Point(399, 393)
        Me.isc_rule_cb.Name = "isc_rule_cb"
        Me.isc_rule_cb.Size = New System.Drawing.Size(94, 24)
        Me.isc_rule_cb.TabIndex = 73
        Me.isc_rule_cb.Text = "Use Rule"
        Me.isc_rule_cb.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.Location = New System.Drawing.Point(496, 360)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(113, 26)
        Me.Button15.TabIndex = 72
        Me.Button15.Text = "Set Rule"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'is_rule_cb
        '
        Me.is_rule_cb.AutoSize = True
        Me.is_rule_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.is_rule_cb.Location = New System.Drawing.Point(399, 362)
        Me.is_rule_cb.Name = "is_rule_cb"
        Me.is_rule_cb.Size = New System.Drawing.Size(94, 24)
        Me.is_rule_cb.TabIndex = 71
        Me.is_rule_cb.Text = "Use Rule"
        Me.is_rule_cb.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.Location = New System.Drawing.Point(496, 313)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(113, 26)
        Me.Button16.TabIndex = 70
        Me.Button16.Text = "Set Rule"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'osc_rule_cb
        '
        Me.osc_rule_cb.AutoSize = True
        Me.osc_rule_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.osc_rule_cb.Location = New System.Drawing.Point(399, 315)
        Me.osc_rule_cb.Name = "osc_rule_cb"
        Me.osc_rule_cb.Size = New System.Drawing.Size(94, 24)
        Me.osc_rule_cb.TabIndex = 69
        Me.osc_rule_cb.Text = "Use Rule"
        Me.osc_rule_cb.UseVisualStyleBackColor = True
        '
        'Button17
        '
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.Location = New System.Drawing.Point(496, 280)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(113, 26)
        Me.Button17.TabIndex = 68
        Me.Button17.Text = "Set Rule"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'os_rule_cb
        '
        Me.os_rule_cb.AutoSize = True
        Me.os_rule_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.os_rule_cb.Location = New System.Drawing.Point(399, 282)
        Me.os_rule_cb.Name = "os_rule_cb"
        Me.os_rule_cb.Size = New System.Drawing.Size(94, 24)
        Me.os_rule_cb.TabIndex = 67
        Me.os_rule_cb.Text = "Use Rule"
        Me.os_rule_cb.UseVisualStyleBackColor = True
        '
        'Label46
        '
        Me.Label46.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label46.Location = New System.Drawing.Point(28, 396)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(147, 20)
        Me.Label46.TabIndex = 47
        Me.Label46.Text = "Inner Fill Colour"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sym_is_cb
        '
        Me.sym_is_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_is_cb.FormattingEnabled = True
        Me.sym_is_cb.Location = New System.Drawing.Point(181, 360)
        Me.sym_is_cb.Name = "sym_is_cb"
        Me.sym_is_cb.Size = New System.Drawing.Size(204, 26)
        Me.sym_is_cb.TabIndex = 46
        '
        'Label47
        '
        Me.Label47.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label47.Location = New System.Drawing.Point(28, 363)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(147, 20)
        Me.Label47.TabIndex = 45
        Me.Label47.Text = "Inner Shape/Text"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label48
        '
        Me.Label48.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label48.Location = New System.Drawing.Point(28, 316)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(147, 20)
        Me.Label48.TabIndex = 43
        Me.Label48.Text = "Outer Fill Colour"
        Me.Label48.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sym_os_cb
        '
        Me.sym_os_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.sym_os_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_os_cb.FormattingEnabled = True
        Me.sym_os_cb.Location = New System.Drawing.Point(181, 279)
        Me.sym_os_cb.Name = "sym_os_cb"
        Me.sym_os_cb.Size = New System.Drawing.Size(204, 26)
        Me.sym_os_cb.TabIndex = 42
        '
        'Label49
        '
        Me.Label49.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label49.Location = New System.Drawing.Point(28, 284)
        Me.Label49.Name = "Label49"
        Me.Label49.Size = New System.Drawing.Size(147, 20)
        Me.Label49.TabIndex = 41
        Me.Label49.Text = "Outer Shape"
        Me.Label49.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sym_rad_cb
        '
        Me.sym_rad_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_rad_cb.FormattingEnabled = True
        Me.sym_rad_cb.Location = New System.Drawing.Point(181, 230)
        Me.sym_rad_cb.Name = "sym_rad_cb"
        Me.sym_rad_cb.Size = New System.Drawing.Size(204, 26)
        Me.sym_rad_cb.TabIndex = 40
        '
        'Label50
        '
        Me.Label50.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label50.Location = New System.Drawing.Point(28, 234)
        Me.Label50.Name = "Label50"
        Me.Label50.Size = New System.Drawing.Size(147, 20)
        Me.Label50.TabIndex = 39
        Me.Label50.Text = "Radius"
        Me.Label50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'sym_diam_cb
        '
        Me.sym_diam_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_diam_cb.FormattingEnabled = True
        Me.sym_diam_cb.Location = New System.Drawing.Point(181, 196)
        Me.sym_diam_cb.Name = "sym_diam_cb"
        Me.sym_diam_cb.Size = New System.Drawing.Size(204, 26)
        Me.sym_diam_cb.TabIndex = 36
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label52.Location = New System.Drawing.Point(82, 102)
        Me.Label52.Name = "Label52"
        Me.Label52.Size = New System.Drawing.Size(93, 20)
        Me.Label52.TabIndex = 27
        Me.Label52.Text = "Description:"
        '
        'sym_desc_tb
        '
        Me.sym_desc_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_desc_tb.Location = New System.Drawing.Point(181, 99)
        Me.sym_desc_tb.MaxLength = 80
        Me.sym_desc_tb.Name = "sym_desc_tb"
        Me.sym_desc_tb.Size = New System.Drawing.Size(273, 26)
        Me.sym_desc_tb.TabIndex = 26
        '
        'Label54
        '
        Me.Label54.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label54.Location = New System.Drawing.Point(28, 200)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(147, 20)
        Me.Label54.TabIndex = 18
        Me.Label54.Text = "Diameter"
        Me.Label54.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.LightCyan
        Me.Panel13.Controls.Add(Me.sym_lb)
        Me.Panel13.Controls.Add(Me.sym_naja_pana)
        Me.Panel13.Controls.Add(Me.sym_aja_pana)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel13.Location = New System.Drawing.Point(0, 0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(336, 482)
        Me.Panel13.TabIndex = 36
        '
        'sym_lb
        '
        Me.sym_lb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sym_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sym_lb.FormattingEnabled = True
        Me.sym_lb.ItemHeight = 18
        Me.sym_lb.Location = New System.Drawing.Point(0, 0)
        Me.sym_lb.Name = "sym_lb"
        Me.sym_lb.Size = New System.Drawing.Size(336, 409)
        Me.sym_lb.TabIndex = 79
        '
        'sym_naja_pana
        '
        Me.sym_naja_pana.BackColor = System.Drawing.Color.Salmon
        Me.sym_naja_pana.Controls.Add(Me.Button23)
        Me.sym_naja_pana.Controls.Add(Me.Button24)
        Me.sym_naja_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sym_naja_pana.Location = New System.Drawing.Point(0, 409)
        Me.sym_naja_pana.Name = "sym_naja_pana"
        Me.sym_naja_pana.Size = New System.Drawing.Size(336, 35)
        Me.sym_naja_pana.TabIndex = 37
        '
        'Button23
        '
        Me.Button23.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.Location = New System.Drawing.Point(0, 0)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(95, 35)
        Me.Button23.TabIndex = 63
        Me.Button23.Text = "Cancel"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button24.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button24.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button24.Location = New System.Drawing.Point(204, 0)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(132, 35)
        Me.Button24.TabIndex = 62
        Me.Button24.Text = "Update"
        Me.Button24.UseVisualStyleBackColor = False
        '
        'sym_aja_pana
        '
        Me.sym_aja_pana.BackColor = System.Drawing.Color.PaleTurquoise
        Me.sym_aja_pana.Controls.Add(Me.Button25)
        Me.sym_aja_pana.Controls.Add(Me.Button26)
        Me.sym_aja_pana.Controls.Add(Me.Button29)
        Me.sym_aja_pana.Controls.Add(Me.Button30)
        Me.sym_aja_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.sym_aja_pana.Location = New System.Drawing.Point(0, 444)
        Me.sym_aja_pana.Name = "sym_aja_pana"
        Me.sym_aja_pana.Size = New System.Drawing.Size(336, 38)
        Me.sym_aja_pana.TabIndex = 32
        '
        'Button25
        '
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button25.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button25.Location = New System.Drawing.Point(157, 0)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(84, 38)
        Me.Button25.TabIndex = 30
        Me.Button25.Text = "Copy"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Button26
        '
        Me.Button26.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button26.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button26.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button26.Location = New System.Drawing.Point(81, 0)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(70, 38)
        Me.Button26.TabIndex = 29
        Me.Button26.Text = "Delete"
        Me.Button26.UseVisualStyleBackColor = False
        '
        'Button29
        '
        Me.Button29.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button29.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button29.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button29.Location = New System.Drawing.Point(0, 0)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(81, 38)
        Me.Button29.TabIndex = 26
        Me.Button29.Text = "Add"
        Me.Button29.UseVisualStyleBackColor = False
        '
        'Button30
        '
        Me.Button30.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button30.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button30.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button30.Location = New System.Drawing.Point(241, 0)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(95, 38)
        Me.Button30.TabIndex = 25
        Me.Button30.Text = "Edit"
        Me.Button30.UseVisualStyleBackColor = False
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.col_sub_pana)
        Me.TabPage2.Controls.Add(Me.Panel10)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(976, 482)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Text = "Colours"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'col_sub_pana
        '
        Me.col_sub_pana.BackColor = System.Drawing.Color.AntiqueWhite
        Me.col_sub_pana.Controls.Add(Me.sc_cci_lab)
        Me.col_sub_pana.Controls.Add(Me.sc_col_lab)
        Me.col_sub_pana.Controls.Add(Me.col_name_tb)
        Me.col_sub_pana.Controls.Add(Me.Label70)
        Me.col_sub_pana.Controls.Add(Me.Label51)
        Me.col_sub_pana.Controls.Add(Me.Label45)
        Me.col_sub_pana.Controls.Add(Me.Label44)
        Me.col_sub_pana.Controls.Add(Me.Label43)
        Me.col_sub_pana.Controls.Add(Me.Label31)
        Me.col_sub_pana.Controls.Add(Me.Label14)
        Me.col_sub_pana.Controls.Add(Me.Label35)
        Me.col_sub_pana.Controls.Add(Me.Label36)
        Me.col_sub_pana.Controls.Add(Me.Label40)
        Me.col_sub_pana.Controls.Add(Me.col_desc_tb)
        Me.col_sub_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.col_sub_pana.Location = New System.Drawing.Point(293, 0)
        Me.col_sub_pana.Name = "col_sub_pana"
        Me.col_sub_pana.Size = New System.Drawing.Size(683, 482)
        Me.col_sub_pana.TabIndex = 18
        '
        'sc_cci_lab
        '
        Me.sc_cci_lab.BackColor = System.Drawing.Color.White
        Me.sc_cci_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sc_cci_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sc_cci_lab.Location = New System.Drawing.Point(245, 267)
        Me.sc_cci_lab.Name = "sc_cci_lab"
        Me.sc_cci_lab.Size = New System.Drawing.Size(122, 30)
        Me.sc_cci_lab.TabIndex = 95
        Me.sc_cci_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sc_col_lab
        '
        Me.sc_col_lab.BackColor = System.Drawing.Color.White
        Me.sc_col_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sc_col_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sc_col_lab.Location = New System.Drawing.Point(245, 225)
        Me.sc_col_lab.Name = "sc_col_lab"
        Me.sc_col_lab.Size = New System.Drawing.Size(122, 30)
        Me.sc_col_lab.TabIndex = 94
        Me.sc_col_lab.Text = "Set Colour"
        Me.sc_col_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'col_name_tb
        '
        Me.col_name_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.col_name_tb.Location = New System.Drawing.Point(244, 184)
        Me.col_name_tb.MaxLength = 80
        Me.col_name_tb.Name = "col_name_tb"
        Me.col_name_tb.Size = New System.Drawing.Size(273, 26)
        Me.col_name_tb.TabIndex = 77
        '
        'Label70
        '
        Me.Label70.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label70.ForeColor = System.Drawing.Color.DimGray
        Me.Label70.Location = New System.Drawing.Point(503, 8)
        Me.Label70.Name = "Label70"
        Me.Label70.Size = New System.Drawing.Size(172, 43)
        Me.Label70.TabIndex = 93
        Me.Label70.Text = "Symbols and Colours are saved with the template and shared between all map setting" & _
            "s."
        Me.Label70.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label51
        '
        Me.Label51.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label51.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label51.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label51.Location = New System.Drawing.Point(523, 149)
        Me.Label51.Name = "Label51"
        Me.Label51.Size = New System.Drawing.Size(18, 22)
        Me.Label51.TabIndex = 88
        Me.Label51.Text = "?"
        Me.Label51.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label45
        '
        Me.Label45.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label45.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label45.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label45.Location = New System.Drawing.Point(523, 186)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(18, 22)
        Me.Label45.TabIndex = 87
        Me.Label45.Text = "?"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(382, 271)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(18, 22)
        Me.Label44.TabIndex = 86
        Me.Label44.Text = "?"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label43
        '
        Me.Label43.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label43.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label43.Location = New System.Drawing.Point(382, 231)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(18, 22)
        Me.Label43.TabIndex = 85
        Me.Label43.Text = "?"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label31.ForeColor = System.Drawing.Color.DimGray
        Me.Label31.Location = New System.Drawing.Point(17, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(157, 20)
        Me.Label31.TabIndex = 84
        Me.Label31.Text = "Set Colour Attributes"
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(126, 187)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(119, 20)
        Me.Label14.TabIndex = 78
        Me.Label14.Text = "System Name:"
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(92, 272)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(147, 20)
        Me.Label35.TabIndex = 47
        Me.Label35.Text = "AutoCAD ACI:"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label36
        '
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(92, 230)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(147, 20)
        Me.Label36.TabIndex = 45
        Me.Label36.Text = "System Colour:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label40.Location = New System.Drawing.Point(145, 150)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(93, 20)
        Me.Label40.TabIndex = 27
        Me.Label40.Text = "Description:"
        '
        'col_desc_tb
        '
        Me.col_desc_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.col_desc_tb.Location = New System.Drawing.Point(244, 147)
        Me.col_desc_tb.MaxLength = 80
        Me.col_desc_tb.Name = "col_desc_tb"
        Me.col_desc_tb.Size = New System.Drawing.Size(273, 26)
        Me.col_desc_tb.TabIndex = 26
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.LightCyan
        Me.Panel10.Controls.Add(Me.col_lb)
        Me.Panel10.Controls.Add(Me.col_naja_pana)
        Me.Panel10.Controls.Add(Me.col_aja_pana)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel10.Location = New System.Drawing.Point(0, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(293, 482)
        Me.Panel10.TabIndex = 36
        '
        'col_lb
        '
        Me.col_lb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.col_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.col_lb.FormattingEnabled = True
        Me.col_lb.ItemHeight = 20
        Me.col_lb.Location = New System.Drawing.Point(0, 0)
        Me.col_lb.Name = "col_lb"
        Me.col_lb.Size = New System.Drawing.Size(293, 409)
        Me.col_lb.TabIndex = 79
        '
        'col_naja_pana
        '
        Me.col_naja_pana.BackColor = System.Drawing.Color.Salmon
        Me.col_naja_pana.Controls.Add(Me.Button12)
        Me.col_naja_pana.Controls.Add(Me.Button18)
        Me.col_naja_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.col_naja_pana.Location = New System.Drawing.Point(0, 409)
        Me.col_naja_pana.Name = "col_naja_pana"
        Me.col_naja_pana.Size = New System.Drawing.Size(293, 35)
        Me.col_naja_pana.TabIndex = 37
        '
        'Button12
        '
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(0, 0)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(95, 35)
        Me.Button12.TabIndex = 63
        Me.Button12.Text = "Cancel"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.Location = New System.Drawing.Point(181, 0)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(112, 35)
        Me.Button18.TabIndex = 62
        Me.Button18.Text = "Update"
        Me.Button18.UseVisualStyleBackColor = False
        '
        'col_aja_pana
        '
        Me.col_aja_pana.BackColor = System.Drawing.Color.PaleTurquoise
        Me.col_aja_pana.Controls.Add(Me.Button8)
        Me.col_aja_pana.Controls.Add(Me.Button6)
        Me.col_aja_pana.Controls.Add(Me.Button22)
        Me.col_aja_pana.Controls.Add(Me.Button33)
        Me.col_aja_pana.Controls.Add(Me.Button34)
        Me.col_aja_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.col_aja_pana.Location = New System.Drawing.Point(0, 444)
        Me.col_aja_pana.Name = "col_aja_pana"
        Me.col_aja_pana.Size = New System.Drawing.Size(293, 38)
        Me.col_aja_pana.TabIndex = 32
        '
        'Button8
        '
        Me.Button8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(94, 0)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(56, 38)
        Me.Button8.TabIndex = 34
        Me.Button8.Text = "Default"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(149, 0)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(61, 38)
        Me.Button6.TabIndex = 33
        Me.Button6.Text = "Import"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button22.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button22.Image = My.Resources.Resources.new_delete
        Me.Button22.Location = New System.Drawing.Point(60, 0)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(34, 38)
        Me.Button22.TabIndex = 29
        Me.Button22.UseVisualStyleBackColor = False
        '
        'Button33
        '
        Me.Button33.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button33.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button33.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button33.Location = New System.Drawing.Point(0, 0)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(60, 38)
        Me.Button33.TabIndex = 26
        Me.Button33.Text = "Add"
        Me.Button33.UseVisualStyleBackColor = False
        '
        'Button34
        '
        Me.Button34.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button34.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button34.Location = New System.Drawing.Point(210, 0)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(83, 38)
        Me.Button34.TabIndex = 25
        Me.Button34.Text = "Edit"
        Me.Button34.UseVisualStyleBackColor = False
        '
        'top_pana
        '
        Me.top_pana.BackColor = System.Drawing.Color.Honeydew
        Me.top_pana.Controls.Add(Me.Button3)
        Me.top_pana.Controls.Add(Me.Label13)
        Me.top_pana.Controls.Add(Me.ms_lb)
        Me.top_pana.Controls.Add(Me.ca_but)
        Me.top_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.top_pana.Location = New System.Drawing.Point(0, 0)
        Me.top_pana.Name = "top_pana"
        Me.top_pana.Size = New System.Drawing.Size(984, 50)
        Me.top_pana.TabIndex = 38
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(878, 7)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(99, 34)
        Me.Button3.TabIndex = 18
        Me.Button3.Text = "Exit"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'col_db
        '
        Me.col_db.AnyColor = True
        Me.col_db.FullOpen = True
        Me.col_db.SolidColorOnly = True
        '
        'main_context_menu
        '
        Me.main_context_menu.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.main_context_menu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AddNewToolStripMenuItem, Me.ToolStripSeparator1, Me.CopyAddToolStripMenuItem, Me.ToolStripSeparator2, Me.DeleteToolStripMenuItem, Me.DeleteAllToolStripMenuItem, Me.ToolStripSeparator3, Me.RenameToolStripMenuItem, Me.ToolStripSeparator5, Me.ImportToolStripMenuItem, Me.ToolStripSeparator6, Me.ExportToolStripMenuItem})
        Me.main_context_menu.Name = "main_context_menu"
        Me.main_context_menu.Size = New System.Drawing.Size(438, 244)
        '
        'AddNewToolStripMenuItem
        '
        Me.AddNewToolStripMenuItem.Name = "AddNewToolStripMenuItem"
        Me.AddNewToolStripMenuItem.Size = New System.Drawing.Size(437, 30)
        Me.AddNewToolStripMenuItem.Text = "Add New..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(434, 6)
        '
        'CopyAddToolStripMenuItem
        '
        Me.CopyAddToolStripMenuItem.Name = "CopyAddToolStripMenuItem"
        Me.CopyAddToolStripMenuItem.Size = New System.Drawing.Size(437, 30)
        Me.CopyAddToolStripMenuItem.Text = "Copy/Add"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(434, 6)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(437, 30)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'DeleteAllToolStripMenuItem
        '
        Me.DeleteAllToolStripMenuItem.Name = "DeleteAllToolStripMenuItem"
        Me.DeleteAllToolStripMenuItem.Size = New System.Drawing.Size(437, 30)
        Me.DeleteAllToolStripMenuItem.Text = "Delete All"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(434, 6)
        '
        'RenameToolStripMenuItem
        '
        Me.RenameToolStripMenuItem.Name = "RenameToolStripMenuItem"
        Me.RenameToolStripMenuItem.Size = New System.Drawing.Size(437, 30)
        Me.RenameToolStripMenuItem.Text = "Rename ..."
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(434, 6)
        '
        'ImportToolStripMenuItem
        '
        Me.ImportToolStripMenuItem.Name = "ImportToolStripMenuItem"
        Me.ImportToolStripMenuItem.Size = New System.Drawing.Size(437, 30)
        Me.ImportToolStripMenuItem.Text = "Import/Merge Map Settings File ..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(434, 6)
        '
        'ExportToolStripMenuItem
        '
        Me.ExportToolStripMenuItem.Name = "ExportToolStripMenuItem"
        Me.ExportToolStripMenuItem.Size = New System.Drawing.Size(437, 30)
        Me.ExportToolStripMenuItem.Text = "Export Selected Single Map Settings File ..."
        '
        'map_settings
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(984, 561)
        Me.Controls.Add(Me.mtab)
        Me.Controls.Add(Me.top_pana)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "map_settings"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Drawing Settings"
        Me.sub_pana.ResumeLayout(False)
        Me.sub_pana.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.hatcha_pana.ResumeLayout(False)
        Me.hat_sc_pana.ResumeLayout(False)
        Me.hat_sc_pana.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.laya_pana.ResumeLayout(False)
        Me.laya_pana.PerformLayout()
        Me.colo_pana.ResumeLayout(False)
        Me.colo_pana.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.cad_sett_pana.ResumeLayout(False)
        Me.cad_sett_pana.PerformLayout()
        Me.aja_pana.ResumeLayout(False)
        Me.mp_pana.ResumeLayout(False)
        Me.naja_pana.ResumeLayout(False)
        Me.edit_laya_pana.ResumeLayout(False)
        Me.edit_laya_pana.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.main_pana.ResumeLayout(False)
        Me.main_pana.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.mtab.ResumeLayout(False)
        Me.TabPage8.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.TabPage9.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.sym_sub_pana.ResumeLayout(False)
        Me.sym_sub_pana.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.sym_naja_pana.ResumeLayout(False)
        Me.sym_aja_pana.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.col_sub_pana.ResumeLayout(False)
        Me.col_sub_pana.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.col_naja_pana.ResumeLayout(False)
        Me.col_aja_pana.ResumeLayout(False)
        Me.top_pana.ResumeLayout(False)
        Me.top_pana.PerformLayout()
        Me.main_context_menu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
