Partial Class axon
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.numb_pana_1 = New System.Windows.Forms.Panel()
        Me.main_mult_numa_pana = New System.Windows.Forms.Panel()
        Me.mult_num_pana = New System.Windows.Forms.Panel()
        Me.mnum_lb = New System.Windows.Forms.ListBox()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.use_mn_cb = New System.Windows.Forms.CheckBox()
        Me.np3 = New System.Windows.Forms.Panel()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.aa_but = New System.Windows.Forms.Button()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.numbox = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.ok_but = New System.Windows.Forms.Button()
        Me.Button32 = New System.Windows.Forms.Button()
        Me.Button33 = New System.Windows.Forms.Button()
        Me.Button34 = New System.Windows.Forms.Button()
        Me.Button35 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.qpik_pana = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.preset_butt = New System.Windows.Forms.Button()
        Me.hist_lb = New System.Windows.Forms.ListBox()
        Me.flowp = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.xyz_cz_but = New System.Windows.Forms.Button()
        Me.xyz_reset_but = New System.Windows.Forms.Button()
        Me.xyz_paste_all = New System.Windows.Forms.Button()
        Me.xyz_copy_all = New System.Windows.Forms.Button()
        Me.xyz_can_but = New System.Windows.Forms.Button()
        Me.xyz_xyz_pana = New System.Windows.Forms.Panel()
        Me.xtb = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ytb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ztb = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.xyz_edit_but = New System.Windows.Forms.Button()
        Me.xyz_clr_but = New System.Windows.Forms.Button()
        Me.xyz_del_but = New System.Windows.Forms.Button()
        Me.xyz_add_but = New System.Windows.Forms.Button()
        Me.cnt_lab = New System.Windows.Forms.Label()
        Me.xyz_opt_pana = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.mxyz_o_cb = New System.Windows.Forms.CheckBox()
        Me.mxyz_l_cb = New System.Windows.Forms.CheckBox()
        Me.mxyz_cl_cb = New System.Windows.Forms.CheckBox()
        Me.xyz_close_but = New System.Windows.Forms.Button()
        Me.xyz_lb = New System.Windows.Forms.ListBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.eli_cb = New System.Windows.Forms.ListBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.rec_3_lab = New System.Windows.Forms.Label()
        Me.rec_2_lab = New System.Windows.Forms.Label()
        Me.rec_1_lab = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Panel16 = New System.Windows.Forms.Panel()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.aztb = New System.Windows.Forms.TextBox()
        Me.az_pana = New System.Windows.Forms.Panel()
        Me.Button49 = New System.Windows.Forms.Button()
        Me.Button48 = New System.Windows.Forms.Button()
        Me.Button39 = New System.Windows.Forms.Button()
        Me.Button47 = New System.Windows.Forms.Button()
        Me.Button46 = New System.Windows.Forms.Button()
        Me.Button45 = New System.Windows.Forms.Button()
        Me.Button44 = New System.Windows.Forms.Button()
        Me.Button43 = New System.Windows.Forms.Button()
        Me.Button42 = New System.Windows.Forms.Button()
        Me.Button41 = New System.Windows.Forms.Button()
        Me.Button40 = New System.Windows.Forms.Button()
        Me.pb1 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.eli_lb = New System.Windows.Forms.ListBox()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cb_taba = New System.Windows.Forms.TabControl()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel17 = New System.Windows.Forms.Panel()
        Me.cb_med_rb = New System.Windows.Forms.RadioButton()
        Me.cb_large_rb = New System.Windows.Forms.RadioButton()
        Me.cb_small_rb = New System.Windows.Forms.RadioButton()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.okbut = New System.Windows.Forms.Button()
        Me.canbut = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.xyz_tab = New System.Windows.Forms.TabPage()
        Me.items_tab = New System.Windows.Forms.TabPage()
        Me.list_pana_1 = New System.Windows.Forms.Panel()
        Me.val_tab = New System.Windows.Forms.TabPage()
        Me.txt_tab = New System.Windows.Forms.TabPage()
        Me.axon_taba = New System.Windows.Forms.TabControl()
        Me.date_tab = New System.Windows.Forms.TabPage()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.dtp = New System.Windows.Forms.DateTimePicker()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.nest_cb = New System.Windows.Forms.ListBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.par_lab = New System.Windows.Forms.Label()
        Me.use_par_but = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.use_psel_but = New System.Windows.Forms.Button()
        Me.restart_but = New System.Windows.Forms.Button()
        Me.bak_but = New System.Windows.Forms.Button()
        Me.use_sel_but = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.cms_copy_paste = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.CancelToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator24 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_clika_fin = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator25 = New System.Windows.Forms.ToolStripSeparator()
        Me.cms_clika_cls = New System.Windows.Forms.ToolStripMenuItem()
        Me.numb_pana_1.SuspendLayout()
        Me.main_mult_numa_pana.SuspendLayout()
        Me.mult_num_pana.SuspendLayout()
        Me.np3.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.qpik_pana.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.xyz_xyz_pana.SuspendLayout()
        Me.xyz_opt_pana.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel16.SuspendLayout()
        Me.az_pana.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel17.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.xyz_tab.SuspendLayout()
        Me.items_tab.SuspendLayout()
        Me.list_pana_1.SuspendLayout()
        Me.val_tab.SuspendLayout()
        Me.axon_taba.SuspendLayout()
        Me.date_tab.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.cms_copy_paste.SuspendLayout()
        Me.SuspendLayout()
        '
        'numb_pana_1
        '
        Me.numb_pana_1.BackColor = System.Drawing.Color.Transparent
        Me.numb_pana_1.Controls.Add(Me.main_mult_numa_pana)
        Me.numb_pana_1.Controls.Add(Me.np3)
        Me.numb_pana_1.Controls.Add(Me.qpik_pana)
        Me.numb_pana_1.Controls.Add(Me.hist_lb)
        Me.numb_pana_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numb_pana_1.Location = New System.Drawing.Point(3, 3)
        Me.numb_pana_1.Name = "numb_pana_1"
        Me.numb_pana_1.Size = New System.Drawing.Size(820, 379)
        Me.numb_pana_1.TabIndex = 3
        '
        'main_mult_numa_pana
        '
        Me.main_mult_numa_pana.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.main_mult_numa_pana.Controls.Add(Me.mult_num_pana)
        Me.main_mult_numa_pana.Controls.Add(Me.use_mn_cb)
        Me.main_mult_numa_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.main_mult_numa_pana.Location = New System.Drawing.Point(612, 0)
        Me.main_mult_numa_pana.Name = "main_mult_numa_pana"
        Me.main_mult_numa_pana.Size = New System.Drawing.Size(208, 379)
        Me.main_mult_numa_pana.TabIndex = 33
        '
        'mult_num_pana
        '
        Me.mult_num_pana.BackColor = System.Drawing.Color.Lavender
        Me.mult_num_pana.Controls.Add(Me.mnum_lb)
        Me.mult_num_pana.Controls.Add(Me.Button12)
        Me.mult_num_pana.Controls.Add(Me.Button3)
        Me.mult_num_pana.Controls.Add(Me.Button7)
        Me.mult_num_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mult_num_pana.Location = New System.Drawing.Point(0, 47)
        Me.mult_num_pana.Name = "mult_num_pana"
        Me.mult_num_pana.Padding = New System.Windows.Forms.Padding(5)
        Me.mult_num_pana.Size = New System.Drawing.Size(208, 332)
        Me.mult_num_pana.TabIndex = 31
        '
        'mnum_lb
        '
        Me.mnum_lb.Dock = System.Windows.Forms.DockStyle.Top
        Me.mnum_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mnum_lb.FormattingEnabled = True
        Me.mnum_lb.ItemHeight = 24
        Me.mnum_lb.Location = New System.Drawing.Point(5, 5)
        Me.mnum_lb.Name = "mnum_lb"
        Me.mnum_lb.Size = New System.Drawing.Size(198, 244)
        Me.mnum_lb.TabIndex = 13
        '
        'Button12
        '
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(5, 282)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(198, 45)
        Me.Button12.TabIndex = 30
        Me.Button12.Text = "Use Multiple List"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(4, 246)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(86, 35)
        Me.Button3.TabIndex = 14
        Me.Button3.Text = "Remove"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(130, 246)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(74, 35)
        Me.Button7.TabIndex = 15
        Me.Button7.Text = "Clear All"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'use_mn_cb
        '
        Me.use_mn_cb.Dock = System.Windows.Forms.DockStyle.Top
        Me.use_mn_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.use_mn_cb.Location = New System.Drawing.Point(0, 0)
        Me.use_mn_cb.Name = "use_mn_cb"
        Me.use_mn_cb.Padding = New System.Windows.Forms.Padding(5)
        Me.use_mn_cb.Size = New System.Drawing.Size(208, 47)
        Me.use_mn_cb.TabIndex = 31
        Me.use_mn_cb.Text = "Use Multiple Numbers"
        Me.use_mn_cb.UseVisualStyleBackColor = True
        '
        'np3
        '
        Me.np3.BackColor = System.Drawing.Color.Ivory
        Me.np3.Controls.Add(Me.Panel14)
        Me.np3.Controls.Add(Me.Panel13)
        Me.np3.Controls.Add(Me.ok_but)
        Me.np3.Controls.Add(Me.Button32)
        Me.np3.Controls.Add(Me.Button33)
        Me.np3.Controls.Add(Me.Button34)
        Me.np3.Controls.Add(Me.Button35)
        Me.np3.Controls.Add(Me.Button26)
        Me.np3.Controls.Add(Me.Button27)
        Me.np3.Controls.Add(Me.Button28)
        Me.np3.Controls.Add(Me.Button29)
        Me.np3.Controls.Add(Me.Button19)
        Me.np3.Controls.Add(Me.Button20)
        Me.np3.Controls.Add(Me.Button21)
        Me.np3.Controls.Add(Me.Button22)
        Me.np3.Dock = System.Windows.Forms.DockStyle.Left
        Me.np3.Location = New System.Drawing.Point(357, 0)
        Me.np3.Name = "np3"
        Me.np3.Padding = New System.Windows.Forms.Padding(5)
        Me.np3.Size = New System.Drawing.Size(255, 379)
        Me.np3.TabIndex = 10
        '
        'Panel14
        '
        Me.Panel14.Controls.Add(Me.Button14)
        Me.Panel14.Controls.Add(Me.Button9)
        Me.Panel14.Controls.Add(Me.Button1)
        Me.Panel14.Controls.Add(Me.Button13)
        Me.Panel14.Controls.Add(Me.aa_but)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel14.Location = New System.Drawing.Point(5, 230)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel14.Size = New System.Drawing.Size(245, 51)
        Me.Panel14.TabIndex = 40
        '
        'Button14
        '
        Me.Button14.BackColor = System.Drawing.Color.LightPink
        Me.Button14.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.Location = New System.Drawing.Point(79, 3)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(85, 45)
        Me.Button14.TabIndex = 30
        Me.Button14.Text = "Clear"
        Me.Button14.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackgroundImage = My.Resources.Resources.paste_new2
        Me.Button9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(42, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(37, 45)
        Me.Button9.TabIndex = 39
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(3, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(39, 45)
        Me.Button1.TabIndex = 35
        Me.Button1.Text = "<<"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Location = New System.Drawing.Point(164, 3)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(39, 45)
        Me.Button13.TabIndex = 33
        Me.Button13.Text = "+ 0.5"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'aa_but
        '
        Me.aa_but.BackColor = System.Drawing.Color.PaleGreen
        Me.aa_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.aa_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aa_but.Location = New System.Drawing.Point(203, 3)
        Me.aa_but.Name = "aa_but"
        Me.aa_but.Size = New System.Drawing.Size(39, 45)
        Me.aa_but.TabIndex = 38
        Me.aa_but.Text = "Aa"
        Me.aa_but.UseVisualStyleBackColor = False
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.numbox)
        Me.Panel13.Controls.Add(Me.Button4)
        Me.Panel13.Controls.Add(Me.Button2)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel13.Location = New System.Drawing.Point(5, 281)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel13.Size = New System.Drawing.Size(245, 48)
        Me.Panel13.TabIndex = 39
        '
        'numbox
        '
        Me.numbox.BackColor = System.Drawing.Color.Yellow
        Me.numbox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.numbox.Dock = System.Windows.Forms.DockStyle.Fill
        Me.numbox.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.numbox.Location = New System.Drawing.Point(35, 3)
        Me.numbox.Name = "numbox"
        Me.numbox.Size = New System.Drawing.Size(175, 42)
        Me.numbox.TabIndex = 34
        Me.numbox.Text = "Label10"
        Me.numbox.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(3, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(32, 42)
        Me.Button4.TabIndex = 37
        Me.Button4.Text = "-"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(210, 3)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(32, 42)
        Me.Button2.TabIndex = 36
        Me.Button2.Text = "+"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'ok_but
        '
        Me.ok_but.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.ok_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ok_but.Location = New System.Drawing.Point(5, 329)
        Me.ok_but.Name = "ok_but"
        Me.ok_but.Padding = New System.Windows.Forms.Padding(5)
        Me.ok_but.Size = New System.Drawing.Size(245, 45)
        Me.ok_but.TabIndex = 29
        Me.ok_but.Text = "OK"
        Me.ok_but.UseVisualStyleBackColor = True
        '
        'Button32
        '
        Me.Button32.BackColor = System.Drawing.Color.OldLace
        Me.Button32.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button32.Location = New System.Drawing.Point(3, 175)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(80, 55)
        Me.Button32.TabIndex = 28
        Me.Button32.Text = "0"
        Me.Button32.UseVisualStyleBackColor = False
        '
        'Button33
        '
        Me.Button33.BackColor = System.Drawing.Color.OldLace
        Me.Button33.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button33.Location = New System.Drawing.Point(3, 118)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(80, 55)
        Me.Button33.TabIndex = 27
        Me.Button33.Text = "1"
        Me.Button33.UseVisualStyleBackColor = False
        '
        'Button34
        '
        Me.Button34.BackColor = System.Drawing.Color.OldLace
        Me.Button34.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button34.Location = New System.Drawing.Point(3, 61)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(80, 55)
        Me.Button34.TabIndex = 26
        Me.Button34.Text = "4"
        Me.Button34.UseVisualStyleBackColor = False
        '
        'Button35
        '
        Me.Button35.BackColor = System.Drawing.Color.OldLace
        Me.Button35.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button35.Location = New System.Drawing.Point(3, 4)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(80, 55)
        Me.Button35.TabIndex = 25
        Me.Button35.Text = "7"
        Me.Button35.UseVisualStyleBackColor = False
        '
        'Button26
        '
        Me.Button26.BackColor = System.Drawing.Color.OldLace
        Me.Button26.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button26.Location = New System.Drawing.Point(171, 175)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(80, 55)
        Me.Button26.TabIndex = 23
        Me.Button26.Text = "+/-"
        Me.Button26.UseVisualStyleBackColor = False
        '
        'Button27
        '
        Me.Button27.BackColor = System.Drawing.Color.OldLace
        Me.Button27.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button27.Location = New System.Drawing.Point(87, 118)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(80, 55)
        Me.Button27.TabIndex = 22
        Me.Button27.Text = "2"
        Me.Button27.UseVisualStyleBackColor = False
        '
        'Button28
        '
        Me.Button28.BackColor = System.Drawing.Color.OldLace
        Me.Button28.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button28.Location = New System.Drawing.Point(87, 61)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(80, 55)
        Me.Button28.TabIndex = 21
        Me.Button28.Text = "5"
        Me.Button28.UseVisualStyleBackColor = False
        '
        'Button29
        '
        Me.Button29.BackColor = System.Drawing.Color.OldLace
        Me.Button29.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button29.Location = New System.Drawing.Point(87, 4)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(80, 55)
        Me.Button29.TabIndex = 20
        Me.Button29.Text = "8"
        Me.Button29.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.OldLace
        Me.Button19.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.Location = New System.Drawing.Point(87, 175)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(80, 55)
        Me.Button19.TabIndex = 18
        Me.Button19.Text = "."
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.OldLace
        Me.Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.Location = New System.Drawing.Point(171, 118)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(80, 55)
        Me.Button20.TabIndex = 17
        Me.Button20.Text = "3"
        Me.Button20.UseVisualStyleBackColor = False
        '
        'Button21
        '
        Me.Button21.BackColor = System.Drawing.Color.OldLace
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.Location = New System.Drawing.Point(171, 61)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(80, 55)
        Me.Button21.TabIndex = 16
        Me.Button21.Text = "6"
        Me.Button21.UseVisualStyleBackColor = False
        '
        'Button22
        '
        Me.Button22.BackColor = System.Drawing.Color.OldLace
        Me.Button22.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button22.Location = New System.Drawing.Point(171, 4)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(80, 55)
        Me.Button22.TabIndex = 15
        Me.Button22.Text = "9"
        Me.Button22.UseVisualStyleBackColor = False
        '
        'qpik_pana
        '
        Me.qpik_pana.BackColor = System.Drawing.Color.Ivory
        Me.qpik_pana.Controls.Add(Me.Label11)
        Me.qpik_pana.Controls.Add(Me.Label9)
        Me.qpik_pana.Controls.Add(Me.preset_butt)
        Me.qpik_pana.Dock = System.Windows.Forms.DockStyle.Left
        Me.qpik_pana.Location = New System.Drawing.Point(129, 0)
        Me.qpik_pana.Name = "qpik_pana"
        Me.qpik_pana.Size = New System.Drawing.Size(228, 379)
        Me.qpik_pana.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(202, 4)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(24, 26)
        Me.Label11.TabIndex = 35
        Me.Label11.Text = "?"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.PaleGreen
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 4)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(95, 25)
        Me.Label9.TabIndex = 34
        Me.Label9.Text = "Quick Click"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'preset_butt
        '
        Me.preset_butt.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.preset_butt.Location = New System.Drawing.Point(101, 3)
        Me.preset_butt.Name = "preset_butt"
        Me.preset_butt.Size = New System.Drawing.Size(96, 28)
        Me.preset_butt.TabIndex = 5
        Me.preset_butt.Text = "Preset +0.5"
        Me.preset_butt.UseVisualStyleBackColor = True
        '
        'hist_lb
        '
        Me.hist_lb.Dock = System.Windows.Forms.DockStyle.Left
        Me.hist_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hist_lb.FormattingEnabled = True
        Me.hist_lb.ItemHeight = 18
        Me.hist_lb.Location = New System.Drawing.Point(0, 0)
        Me.hist_lb.Name = "hist_lb"
        Me.hist_lb.Size = New System.Drawing.Size(129, 379)
        Me.hist_lb.TabIndex = 12
        '
        'flowp
        '
        Me.flowp.AutoSize = True
        Me.flowp.BackColor = System.Drawing.Color.AntiqueWhite
        Me.flowp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flowp.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flowp.Location = New System.Drawing.Point(0, 0)
        Me.flowp.Name = "flowp"
        Me.flowp.Padding = New System.Windows.Forms.Padding(3)
        Me.flowp.Size = New System.Drawing.Size(826, 385)
        Me.flowp.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.Panel1.Controls.Add(Me.xyz_cz_but)
        Me.Panel1.Controls.Add(Me.xyz_reset_but)
        Me.Panel1.Controls.Add(Me.xyz_paste_all)
        Me.Panel1.Controls.Add(Me.xyz_copy_all)
        Me.Panel1.Controls.Add(Me.xyz_can_but)
        Me.Panel1.Controls.Add(Me.xyz_xyz_pana)
        Me.Panel1.Controls.Add(Me.xyz_edit_but)
        Me.Panel1.Controls.Add(Me.xyz_clr_but)
        Me.Panel1.Controls.Add(Me.xyz_del_but)
        Me.Panel1.Controls.Add(Me.xyz_add_but)
        Me.Panel1.Controls.Add(Me.cnt_lab)
        Me.Panel1.Controls.Add(Me.xyz_opt_pana)
        Me.Panel1.Controls.Add(Me.xyz_close_but)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(529, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(297, 385)
        Me.Panel1.TabIndex = 0
        '
        'xyz_cz_but
        '
        Me.xyz_cz_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_cz_but.ForeColor = System.Drawing.Color.DarkBlue
        Me.xyz_cz_but.Location = New System.Drawing.Point(1, 127)
        Me.xyz_cz_but.Name = "xyz_cz_but"
        Me.xyz_cz_but.Size = New System.Drawing.Size(96, 42)
        Me.xyz_cz_but.TabIndex = 55
        Me.xyz_cz_but.Text = "Copy Z to all vertices"
        Me.xyz_cz_but.UseVisualStyleBackColor = True
        '
        'xyz_reset_but
        '
        Me.xyz_reset_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_reset_but.Location = New System.Drawing.Point(3, 347)
        Me.xyz_reset_but.Name = "xyz_reset_but"
        Me.xyz_reset_but.Size = New System.Drawing.Size(93, 36)
        Me.xyz_reset_but.TabIndex = 54
        Me.xyz_reset_but.Text = "Reset"
        Me.xyz_reset_but.UseVisualStyleBackColor = True
        '
        'xyz_paste_all
        '
        Me.xyz_paste_all.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_paste_all.ForeColor = System.Drawing.Color.DarkBlue
        Me.xyz_paste_all.Location = New System.Drawing.Point(3, 296)
        Me.xyz_paste_all.Name = "xyz_paste_all"
        Me.xyz_paste_all.Size = New System.Drawing.Size(96, 30)
        Me.xyz_paste_all.TabIndex = 53
        Me.xyz_paste_all.Text = "Paste All"
        Me.xyz_paste_all.UseVisualStyleBackColor = True
        '
        'xyz_copy_all
        '
        Me.xyz_copy_all.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_copy_all.ForeColor = System.Drawing.Color.DarkBlue
        Me.xyz_copy_all.Location = New System.Drawing.Point(3, 267)
        Me.xyz_copy_all.Name = "xyz_copy_all"
        Me.xyz_copy_all.Size = New System.Drawing.Size(96, 30)
        Me.xyz_copy_all.TabIndex = 52
        Me.xyz_copy_all.Text = "Copy All"
        Me.xyz_copy_all.UseVisualStyleBackColor = True
        '
        'xyz_can_but
        '
        Me.xyz_can_but.BackColor = System.Drawing.Color.Honeydew
        Me.xyz_can_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_can_but.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.xyz_can_but.Location = New System.Drawing.Point(216, 127)
        Me.xyz_can_but.Name = "xyz_can_but"
        Me.xyz_can_but.Size = New System.Drawing.Size(78, 30)
        Me.xyz_can_but.TabIndex = 51
        Me.xyz_can_but.Text = "Cancel"
        Me.xyz_can_but.UseVisualStyleBackColor = False
        '
        'xyz_xyz_pana
        '
        Me.xyz_xyz_pana.BackColor = System.Drawing.Color.LightGreen
        Me.xyz_xyz_pana.Controls.Add(Me.xtb)
        Me.xyz_xyz_pana.Controls.Add(Me.Label1)
        Me.xyz_xyz_pana.Controls.Add(Me.ytb)
        Me.xyz_xyz_pana.Controls.Add(Me.Label3)
        Me.xyz_xyz_pana.Controls.Add(Me.ztb)
        Me.xyz_xyz_pana.Controls.Add(Me.Label5)
        Me.xyz_xyz_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.xyz_xyz_pana.Location = New System.Drawing.Point(0, 18)
        Me.xyz_xyz_pana.Name = "xyz_xyz_pana"
        Me.xyz_xyz_pana.Size = New System.Drawing.Size(297, 103)
        Me.xyz_xyz_pana.TabIndex = 50
        '
        'xtb
        '
        Me.xtb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xtb.Location = New System.Drawing.Point(24, 12)
        Me.xtb.MaxLength = 500
        Me.xtb.Name = "xtb"
        Me.xtb.Size = New System.Drawing.Size(270, 22)
        Me.xtb.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(21, 25)
        Me.Label1.TabIndex = 33
        Me.Label1.Text = "X:"
        '
        'ytb
        '
        Me.ytb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ytb.Location = New System.Drawing.Point(24, 41)
        Me.ytb.MaxLength = 500
        Me.ytb.Name = "ytb"
        Me.ytb.Size = New System.Drawing.Size(270, 22)
        Me.ytb.TabIndex = 34
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(21, 25)
        Me.Label3.TabIndex = 35
        Me.Label3.Text = "Y:"
        '
        'ztb
        '
        Me.ztb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ztb.Location = New System.Drawing.Point(24, 70)
        Me.ztb.MaxLength = 500
        Me.ztb.Name = "ztb"
        Me.ztb.Size = New System.Drawing.Size(270, 22)
        Me.ztb.TabIndex = 38
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 72)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(21, 25)
        Me.Label5.TabIndex = 39
        Me.Label5.Text = "Z:"
        '
        'xyz_edit_but
        '
        Me.xyz_edit_but.BackColor = System.Drawing.Color.Honeydew
        Me.xyz_edit_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_edit_but.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.xyz_edit_but.Location = New System.Drawing.Point(132, 127)
        Me.xyz_edit_but.Name = "xyz_edit_but"
        Me.xyz_edit_but.Size = New System.Drawing.Size(81, 30)
        Me.xyz_edit_but.TabIndex = 48
        Me.xyz_edit_but.Text = "Edit"
        Me.xyz_edit_but.UseVisualStyleBackColor = False
        '
        'xyz_clr_but
        '
        Me.xyz_clr_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_clr_but.Location = New System.Drawing.Point(3, 236)
        Me.xyz_clr_but.Name = "xyz_clr_but"
        Me.xyz_clr_but.Size = New System.Drawing.Size(96, 30)
        Me.xyz_clr_but.TabIndex = 49
        Me.xyz_clr_but.Text = "Clear All"
        Me.xyz_clr_but.UseVisualStyleBackColor = True
        '
        'xyz_del_but
        '
        Me.xyz_del_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_del_but.Location = New System.Drawing.Point(3, 205)
        Me.xyz_del_but.Name = "xyz_del_but"
        Me.xyz_del_but.Size = New System.Drawing.Size(96, 30)
        Me.xyz_del_but.TabIndex = 48
        Me.xyz_del_but.Text = "Delete"
        Me.xyz_del_but.UseVisualStyleBackColor = True
        '
        'xyz_add_but
        '
        Me.xyz_add_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_add_but.Location = New System.Drawing.Point(3, 175)
        Me.xyz_add_but.Name = "xyz_add_but"
        Me.xyz_add_but.Size = New System.Drawing.Size(96, 30)
        Me.xyz_add_but.TabIndex = 47
        Me.xyz_add_but.Text = "Add"
        Me.xyz_add_but.UseVisualStyleBackColor = True
        '
        'cnt_lab
        '
        Me.cnt_lab.Dock = System.Windows.Forms.DockStyle.Top
        Me.cnt_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cnt_lab.Location = New System.Drawing.Point(0, 0)
        Me.cnt_lab.Name = "cnt_lab"
        Me.cnt_lab.Size = New System.Drawing.Size(297, 18)
        Me.cnt_lab.TabIndex = 45
        Me.cnt_lab.Text = "9999"
        '
        'xyz_opt_pana
        '
        Me.xyz_opt_pana.BackColor = System.Drawing.Color.Khaki
        Me.xyz_opt_pana.Controls.Add(Me.Label12)
        Me.xyz_opt_pana.Controls.Add(Me.Label4)
        Me.xyz_opt_pana.Controls.Add(Me.mxyz_o_cb)
        Me.xyz_opt_pana.Controls.Add(Me.mxyz_l_cb)
        Me.xyz_opt_pana.Controls.Add(Me.mxyz_cl_cb)
        Me.xyz_opt_pana.Location = New System.Drawing.Point(115, 179)
        Me.xyz_opt_pana.Name = "xyz_opt_pana"
        Me.xyz_opt_pana.Size = New System.Drawing.Size(182, 130)
        Me.xyz_opt_pana.TabIndex = 44
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(154, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(24, 26)
        Me.Label12.TabIndex = 45
        Me.Label12.Text = "?"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.DimGray
        Me.Label4.Location = New System.Drawing.Point(3, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(141, 16)
        Me.Label4.TabIndex = 44
        Me.Label4.Text = "Multiple XYZ Options"
        '
        'mxyz_o_cb
        '
        Me.mxyz_o_cb.AutoSize = True
        Me.mxyz_o_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mxyz_o_cb.Location = New System.Drawing.Point(6, 45)
        Me.mxyz_o_cb.Name = "mxyz_o_cb"
        Me.mxyz_o_cb.Size = New System.Drawing.Size(144, 24)
        Me.mxyz_o_cb.TabIndex = 43
        Me.mxyz_o_cb.Text = "Treat as Objects"
        Me.mxyz_o_cb.UseVisualStyleBackColor = True
        '
        'mxyz_l_cb
        '
        Me.mxyz_l_cb.AutoSize = True
        Me.mxyz_l_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mxyz_l_cb.Location = New System.Drawing.Point(6, 71)
        Me.mxyz_l_cb.Name = "mxyz_l_cb"
        Me.mxyz_l_cb.Size = New System.Drawing.Size(163, 24)
        Me.mxyz_l_cb.TabIndex = 41
        Me.mxyz_l_cb.Text = "Treat as Open Line"
        Me.mxyz_l_cb.UseVisualStyleBackColor = True
        '
        'mxyz_cl_cb
        '
        Me.mxyz_cl_cb.AutoSize = True
        Me.mxyz_cl_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mxyz_cl_cb.Location = New System.Drawing.Point(6, 97)
        Me.mxyz_cl_cb.Name = "mxyz_cl_cb"
        Me.mxyz_cl_cb.Size = New System.Drawing.Size(173, 24)
        Me.mxyz_cl_cb.TabIndex = 42
        Me.mxyz_cl_cb.Text = "Treat as Closed Line"
        Me.mxyz_cl_cb.UseVisualStyleBackColor = True
        '
        'xyz_close_but
        '
        Me.xyz_close_but.BackColor = System.Drawing.Color.LightGreen
        Me.xyz_close_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_close_but.Location = New System.Drawing.Point(192, 346)
        Me.xyz_close_but.Name = "xyz_close_but"
        Me.xyz_close_but.Size = New System.Drawing.Size(102, 36)
        Me.xyz_close_but.TabIndex = 40
        Me.xyz_close_but.Text = "Save"
        Me.xyz_close_but.UseVisualStyleBackColor = False
        '
        'xyz_lb
        '
        Me.xyz_lb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.xyz_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_lb.FormattingEnabled = True
        Me.xyz_lb.HorizontalScrollbar = True
        Me.xyz_lb.ItemHeight = 20
        Me.xyz_lb.Location = New System.Drawing.Point(0, 0)
        Me.xyz_lb.Name = "xyz_lb"
        Me.xyz_lb.ScrollAlwaysVisible = True
        Me.xyz_lb.Size = New System.Drawing.Size(529, 385)
        Me.xyz_lb.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.MintCream
        Me.Panel3.Controls.Add(Me.Panel11)
        Me.Panel3.Controls.Add(Me.az_pana)
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(826, 385)
        Me.Panel3.TabIndex = 0
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.eli_cb)
        Me.Panel11.Controls.Add(Me.Panel12)
        Me.Panel11.Controls.Add(Me.Panel7)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(37, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(477, 385)
        Me.Panel11.TabIndex = 23
        '
        'eli_cb
        '
        Me.eli_cb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.eli_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eli_cb.FormattingEnabled = True
        Me.eli_cb.HorizontalScrollbar = True
        Me.eli_cb.ItemHeight = 24
        Me.eli_cb.Location = New System.Drawing.Point(0, 25)
        Me.eli_cb.Name = "eli_cb"
        Me.eli_cb.Size = New System.Drawing.Size(477, 288)
        Me.eli_cb.Sorted = True
        Me.eli_cb.TabIndex = 17
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.rec_3_lab)
        Me.Panel12.Controls.Add(Me.rec_2_lab)
        Me.Panel12.Controls.Add(Me.rec_1_lab)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(477, 25)
        Me.Panel12.TabIndex = 22
        '
        'rec_3_lab
        '
        Me.rec_3_lab.AutoEllipsis = True
        Me.rec_3_lab.BackColor = System.Drawing.Color.Wheat
        Me.rec_3_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rec_3_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rec_3_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rec_3_lab.Location = New System.Drawing.Point(318, 0)
        Me.rec_3_lab.Name = "rec_3_lab"
        Me.rec_3_lab.Size = New System.Drawing.Size(159, 25)
        Me.rec_3_lab.TabIndex = 21
        Me.rec_3_lab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.rec_3_lab, "Quick Pick and Exit")
        '
        'rec_2_lab
        '
        Me.rec_2_lab.AutoEllipsis = True
        Me.rec_2_lab.BackColor = System.Drawing.Color.Wheat
        Me.rec_2_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rec_2_lab.Dock = System.Windows.Forms.DockStyle.Left
        Me.rec_2_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rec_2_lab.Location = New System.Drawing.Point(159, 0)
        Me.rec_2_lab.Name = "rec_2_lab"
        Me.rec_2_lab.Size = New System.Drawing.Size(159, 25)
        Me.rec_2_lab.TabIndex = 20
        Me.rec_2_lab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.rec_2_lab, "Quick Pick and Exit")
        '
        'rec_1_lab
        '
        Me.rec_1_lab.AutoEllipsis = True
        Me.rec_1_lab.BackColor = System.Drawing.Color.Wheat
        Me.rec_1_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rec_1_lab.Dock = System.Windows.Forms.DockStyle.Left
        Me.rec_1_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rec_1_lab.Location = New System.Drawing.Point(0, 0)
        Me.rec_1_lab.Name = "rec_1_lab"
        Me.rec_1_lab.Size = New System.Drawing.Size(159, 25)
        Me.rec_1_lab.TabIndex = 19
        Me.rec_1_lab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.rec_1_lab, "Quick Pick and Exit")
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Khaki
        Me.Panel7.Controls.Add(Me.Panel16)
        Me.Panel7.Controls.Add(Me.aztb)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 313)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(477, 72)
        Me.Panel7.TabIndex = 16
        '
        'Panel16
        '
        Me.Panel16.Controls.Add(Me.Button17)
        Me.Panel16.Controls.Add(Me.Label10)
        Me.Panel16.Controls.Add(Me.Button5)
        Me.Panel16.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel16.Location = New System.Drawing.Point(0, 26)
        Me.Panel16.Name = "Panel16"
        Me.Panel16.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel16.Size = New System.Drawing.Size(477, 46)
        Me.Panel16.TabIndex = 21
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.LightGreen
        Me.Button17.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.Location = New System.Drawing.Point(110, 4)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(330, 38)
        Me.Button17.TabIndex = 17
        Me.Button17.Text = "Use Selected and Quit"
        Me.Button17.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(440, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 38)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "?"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button5
        '
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(4, 4)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(106, 38)
        Me.Button5.TabIndex = 19
        Me.Button5.Text = "Add to Library"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'aztb
        '
        Me.aztb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.aztb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aztb.Location = New System.Drawing.Point(0, 0)
        Me.aztb.MaxLength = 1000
        Me.aztb.Name = "aztb"
        Me.aztb.Size = New System.Drawing.Size(477, 26)
        Me.aztb.TabIndex = 18
        '
        'az_pana
        '
        Me.az_pana.Controls.Add(Me.Button49)
        Me.az_pana.Controls.Add(Me.Button48)
        Me.az_pana.Controls.Add(Me.Button39)
        Me.az_pana.Controls.Add(Me.Button47)
        Me.az_pana.Controls.Add(Me.Button46)
        Me.az_pana.Controls.Add(Me.Button45)
        Me.az_pana.Controls.Add(Me.Button44)
        Me.az_pana.Controls.Add(Me.Button43)
        Me.az_pana.Controls.Add(Me.Button42)
        Me.az_pana.Controls.Add(Me.Button41)
        Me.az_pana.Controls.Add(Me.Button40)
        Me.az_pana.Controls.Add(Me.pb1)
        Me.az_pana.Dock = System.Windows.Forms.DockStyle.Left
        Me.az_pana.Location = New System.Drawing.Point(0, 0)
        Me.az_pana.Name = "az_pana"
        Me.az_pana.Padding = New System.Windows.Forms.Padding(2)
        Me.az_pana.Size = New System.Drawing.Size(37, 385)
        Me.az_pana.TabIndex = 22
        '
        'Button49
        '
        Me.Button49.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button49.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button49.Location = New System.Drawing.Point(2, 336)
        Me.Button49.Name = "Button49"
        Me.Button49.Size = New System.Drawing.Size(33, 30)
        Me.Button49.TabIndex = 25
        Me.Button49.Text = "W"
        Me.Button49.UseVisualStyleBackColor = True
        '
        'Button48
        '
        Me.Button48.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button48.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button48.Location = New System.Drawing.Point(2, 306)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(33, 30)
        Me.Button48.TabIndex = 24
        Me.Button48.Text = "U"
        Me.Button48.UseVisualStyleBackColor = True
        '
        'Button39
        '
        Me.Button39.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button39.Location = New System.Drawing.Point(2, 276)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(33, 30)
        Me.Button39.TabIndex = 23
        Me.Button39.Text = "S"
        Me.Button39.UseVisualStyleBackColor = True
        '
        'Button47
        '
        Me.Button47.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button47.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button47.Location = New System.Drawing.Point(2, 246)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(33, 30)
        Me.Button47.TabIndex = 22
        Me.Button47.Text = "Q"
        Me.Button47.UseVisualStyleBackColor = True
        '
        'Button46
        '
        Me.Button46.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button46.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button46.Location = New System.Drawing.Point(2, 216)
        Me.Button46.Name = "Button46"
        Me.Button46.Size = New System.Drawing.Size(33, 30)
        Me.Button46.TabIndex = 21
        Me.Button46.Text = "O"
        Me.Button46.UseVisualStyleBackColor = True
        '
        'Button45
        '
        Me.Button45.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button45.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button45.Location = New System.Drawing.Point(2, 186)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(33, 30)
        Me.Button45.TabIndex = 20
        Me.Button45.Text = "M"
        Me.Button45.UseVisualStyleBackColor = True
        '
        'Button44
        '
        Me.Button44.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button44.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button44.Location = New System.Drawing.Point(2, 156)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(33, 30)
        Me.Button44.TabIndex = 19
        Me.Button44.Text = "K"
        Me.Button44.UseVisualStyleBackColor = True
        '
        'Button43
        '
        Me.Button43.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button43.Location = New System.Drawing.Point(2, 126)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(33, 30)
        Me.Button43.TabIndex = 18
        Me.Button43.Text = "I"
        Me.Button43.UseVisualStyleBackColor = True
        '
        'Button42
        '
        Me.Button42.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button42.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button42.Location = New System.Drawing.Point(2, 96)
        Me.Button42.Name = "Button42"
        Me.Button42.Size = New System.Drawing.Size(33, 30)
        Me.Button42.TabIndex = 17
        Me.Button42.Text = "G"
        Me.Button42.UseVisualStyleBackColor = True
        '
        'Button41
        '
        Me.Button41.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button41.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button41.Location = New System.Drawing.Point(2, 66)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(33, 30)
        Me.Button41.TabIndex = 16
        Me.Button41.Text = "E"
        Me.Button41.UseVisualStyleBackColor = True
        '
        'Button40
        '
        Me.Button40.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button40.Location = New System.Drawing.Point(2, 36)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(33, 30)
        Me.Button40.TabIndex = 15
        Me.Button40.Text = "C"
        Me.Button40.UseVisualStyleBackColor = True
        '
        'pb1
        '
        Me.pb1.BackColor = System.Drawing.Color.Thistle
        Me.pb1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pb1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pb1.Location = New System.Drawing.Point(2, 2)
        Me.pb1.Name = "pb1"
        Me.pb1.Size = New System.Drawing.Size(33, 34)
        Me.pb1.TabIndex = 14
        Me.pb1.Text = "#"
        Me.ToolTip1.SetToolTip(Me.pb1, "Toggle History List")
        Me.pb1.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.LightGreen
        Me.Panel4.Controls.Add(Me.eli_lb)
        Me.Panel4.Controls.Add(Me.Panel15)
        Me.Panel4.Controls.Add(Me.Label6)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel4.Location = New System.Drawing.Point(514, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(312, 385)
        Me.Panel4.TabIndex = 18
        '
        'eli_lb
        '
        Me.eli_lb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.eli_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.eli_lb.FormattingEnabled = True
        Me.eli_lb.HorizontalScrollbar = True
        Me.eli_lb.ItemHeight = 20
        Me.eli_lb.Location = New System.Drawing.Point(0, 15)
        Me.eli_lb.Name = "eli_lb"
        Me.eli_lb.Size = New System.Drawing.Size(312, 304)
        Me.eli_lb.TabIndex = 12
        '
        'Panel15
        '
        Me.Panel15.BackColor = System.Drawing.Color.LightYellow
        Me.Panel15.Controls.Add(Me.Button25)
        Me.Panel15.Controls.Add(Me.Label8)
        Me.Panel15.Controls.Add(Me.Button18)
        Me.Panel15.Controls.Add(Me.Button23)
        Me.Panel15.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel15.Location = New System.Drawing.Point(0, 319)
        Me.Panel15.Name = "Panel15"
        Me.Panel15.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel15.Size = New System.Drawing.Size(312, 66)
        Me.Panel15.TabIndex = 22
        '
        'Button25
        '
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button25.Location = New System.Drawing.Point(141, 5)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(142, 56)
        Me.Button25.TabIndex = 10
        Me.Button25.Text = "Use Multiple List Items and Quit"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(283, 5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(24, 56)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "?"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.MistyRose
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.Location = New System.Drawing.Point(69, 5)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(72, 56)
        Me.Button18.TabIndex = 14
        Me.Button18.Text = "Remove from List"
        Me.Button18.UseVisualStyleBackColor = False
        '
        'Button23
        '
        Me.Button23.BackColor = System.Drawing.Color.PaleGreen
        Me.Button23.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.Location = New System.Drawing.Point(5, 5)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(64, 56)
        Me.Button23.TabIndex = 13
        Me.Button23.Text = "Add to List"
        Me.Button23.UseVisualStyleBackColor = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.LightYellow
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(312, 15)
        Me.Label6.TabIndex = 16
        Me.Label6.Text = "Selected Items"
        '
        'cb_taba
        '
        Me.cb_taba.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cb_taba.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_taba.Location = New System.Drawing.Point(0, 0)
        Me.cb_taba.Margin = New System.Windows.Forms.Padding(0)
        Me.cb_taba.Name = "cb_taba"
        Me.cb_taba.Padding = New System.Drawing.Point(3, 1)
        Me.cb_taba.SelectedIndex = 0
        Me.cb_taba.Size = New System.Drawing.Size(826, 335)
        Me.cb_taba.TabIndex = 6
        '
        'Panel5
        '
        Me.Panel5.AutoSize = True
        Me.Panel5.BackColor = System.Drawing.Color.AliceBlue
        Me.Panel5.Controls.Add(Me.Panel17)
        Me.Panel5.Controls.Add(Me.Button6)
        Me.Panel5.Controls.Add(Me.okbut)
        Me.Panel5.Controls.Add(Me.canbut)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 335)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel5.Size = New System.Drawing.Size(826, 50)
        Me.Panel5.TabIndex = 5
        '
        'Panel17
        '
        Me.Panel17.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel17.Controls.Add(Me.cb_med_rb)
        Me.Panel17.Controls.Add(Me.cb_large_rb)
        Me.Panel17.Controls.Add(Me.cb_small_rb)
        Me.Panel17.Location = New System.Drawing.Point(178, 5)
        Me.Panel17.Name = "Panel17"
        Me.Panel17.Size = New System.Drawing.Size(224, 40)
        Me.Panel17.TabIndex = 90
        '
        'cb_med_rb
        '
        Me.cb_med_rb.AutoSize = True
        Me.cb_med_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_med_rb.Location = New System.Drawing.Point(84, 8)
        Me.cb_med_rb.Name = "cb_med_rb"
        Me.cb_med_rb.Size = New System.Drawing.Size(55, 22)
        Me.cb_med_rb.TabIndex = 93
        Me.cb_med_rb.TabStop = True
        Me.cb_med_rb.Text = "Med"
        Me.cb_med_rb.UseVisualStyleBackColor = True
        '
        'cb_large_rb
        '
        Me.cb_large_rb.AutoSize = True
        Me.cb_large_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_large_rb.Location = New System.Drawing.Point(154, 8)
        Me.cb_large_rb.Name = "cb_large_rb"
        Me.cb_large_rb.Size = New System.Drawing.Size(63, 22)
        Me.cb_large_rb.TabIndex = 1
        Me.cb_large_rb.TabStop = True
        Me.cb_large_rb.Text = "Large"
        Me.cb_large_rb.UseVisualStyleBackColor = True
        '
        'cb_small_rb
        '
        Me.cb_small_rb.AutoSize = True
        Me.cb_small_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_small_rb.Location = New System.Drawing.Point(6, 8)
        Me.cb_small_rb.Name = "cb_small_rb"
        Me.cb_small_rb.Size = New System.Drawing.Size(63, 22)
        Me.cb_small_rb.TabIndex = 0
        Me.cb_small_rb.TabStop = True
        Me.cb_small_rb.Text = "Small"
        Me.cb_small_rb.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.Button6.Location = New System.Drawing.Point(486, 6)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(140, 36)
        Me.Button6.TabIndex = 4
        Me.Button6.Text = "Uncheck ALL Pages"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'okbut
        '
        Me.okbut.Dock = System.Windows.Forms.DockStyle.Right
        Me.okbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okbut.Location = New System.Drawing.Point(671, 2)
        Me.okbut.Name = "okbut"
        Me.okbut.Size = New System.Drawing.Size(153, 46)
        Me.okbut.TabIndex = 2
        Me.okbut.Text = "OK"
        Me.okbut.UseVisualStyleBackColor = True
        '
        'canbut
        '
        Me.canbut.Dock = System.Windows.Forms.DockStyle.Left
        Me.canbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.canbut.Location = New System.Drawing.Point(2, 2)
        Me.canbut.Name = "canbut"
        Me.canbut.Size = New System.Drawing.Size(116, 46)
        Me.canbut.TabIndex = 3
        Me.canbut.Text = "Cancel"
        Me.canbut.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.cb_taba)
        Me.TabPage2.Controls.Add(Me.Panel5)
        Me.TabPage2.Location = New System.Drawing.Point(4, 22)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(826, 385)
        Me.TabPage2.TabIndex = 5
        Me.TabPage2.Text = "cb"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(826, 385)
        Me.TabPage1.TabIndex = 4
        Me.TabPage1.Text = "Etext"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'xyz_tab
        '
        Me.xyz_tab.Controls.Add(Me.xyz_lb)
        Me.xyz_tab.Controls.Add(Me.Panel1)
        Me.xyz_tab.Location = New System.Drawing.Point(4, 22)
        Me.xyz_tab.Name = "xyz_tab"
        Me.xyz_tab.Size = New System.Drawing.Size(826, 385)
        Me.xyz_tab.TabIndex = 3
        Me.xyz_tab.Text = "XYZ"
        Me.xyz_tab.UseVisualStyleBackColor = True
        '
        'items_tab
        '
        Me.items_tab.Controls.Add(Me.list_pana_1)
        Me.items_tab.Location = New System.Drawing.Point(4, 22)
        Me.items_tab.Name = "items_tab"
        Me.items_tab.Size = New System.Drawing.Size(826, 385)
        Me.items_tab.TabIndex = 2
        Me.items_tab.Text = "Items"
        Me.items_tab.UseVisualStyleBackColor = True
        '
        'list_pana_1
        '
        Me.list_pana_1.BackColor = System.Drawing.Color.Moccasin
        Me.list_pana_1.Controls.Add(Me.flowp)
        Me.list_pana_1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.list_pana_1.Location = New System.Drawing.Point(0, 0)
        Me.list_pana_1.Name = "list_pana_1"
        Me.list_pana_1.Size = New System.Drawing.Size(826, 385)
        Me.list_pana_1.TabIndex = 7
        '
        'val_tab
        '
        Me.val_tab.Controls.Add(Me.numb_pana_1)
        Me.val_tab.Location = New System.Drawing.Point(4, 22)
        Me.val_tab.Name = "val_tab"
        Me.val_tab.Padding = New System.Windows.Forms.Padding(3)
        Me.val_tab.Size = New System.Drawing.Size(826, 385)
        Me.val_tab.TabIndex = 1
        Me.val_tab.Text = "Values"
        Me.val_tab.UseVisualStyleBackColor = True
        '
        'txt_tab
        '
        Me.txt_tab.Location = New System.Drawing.Point(4, 22)
        Me.txt_tab.Name = "txt_tab"
        Me.txt_tab.Padding = New System.Windows.Forms.Padding(3)
        Me.txt_tab.Size = New System.Drawing.Size(826, 385)
        Me.txt_tab.TabIndex = 0
        Me.txt_tab.Text = "wwwwwwwwwww"
        Me.txt_tab.UseVisualStyleBackColor = True
        '
        'axon_taba
        '
        Me.axon_taba.Appearance = System.Windows.Forms.TabAppearance.Buttons
        Me.axon_taba.Controls.Add(Me.txt_tab)
        Me.axon_taba.Controls.Add(Me.val_tab)
        Me.axon_taba.Controls.Add(Me.items_tab)
        Me.axon_taba.Controls.Add(Me.xyz_tab)
        Me.axon_taba.Controls.Add(Me.TabPage1)
        Me.axon_taba.Controls.Add(Me.TabPage2)
        Me.axon_taba.Controls.Add(Me.date_tab)
        Me.axon_taba.Controls.Add(Me.TabPage3)
        Me.axon_taba.Dock = System.Windows.Forms.DockStyle.Fill
        Me.axon_taba.ItemSize = New System.Drawing.Size(34, 18)
        Me.axon_taba.Location = New System.Drawing.Point(0, 0)
        Me.axon_taba.Multiline = True
        Me.axon_taba.Name = "axon_taba"
        Me.axon_taba.SelectedIndex = 0
        Me.axon_taba.Size = New System.Drawing.Size(834, 411)
        Me.axon_taba.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.axon_taba.TabIndex = 9
        '
        'date_tab
        '
        Me.date_tab.BackColor = System.Drawing.Color.Honeydew
        Me.date_tab.Controls.Add(Me.Panel10)
        Me.date_tab.Controls.Add(Me.dtp)
        Me.date_tab.Location = New System.Drawing.Point(4, 22)
        Me.date_tab.Name = "date_tab"
        Me.date_tab.Size = New System.Drawing.Size(826, 385)
        Me.date_tab.TabIndex = 6
        Me.date_tab.Text = "date_time"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Button10)
        Me.Panel10.Controls.Add(Me.Button8)
        Me.Panel10.Controls.Add(Me.Button11)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(0, 297)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(826, 88)
        Me.Panel10.TabIndex = 41
        '
        'Button10
        '
        Me.Button10.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(656, 16)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(162, 64)
        Me.Button10.TabIndex = 31
        Me.Button10.Text = "OK"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(273, 17)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(229, 63)
        Me.Button8.TabIndex = 1
        Me.Button8.Text = "Set Date and Time To Current"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(11, 15)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(100, 65)
        Me.Button11.TabIndex = 39
        Me.Button11.Text = "Cancel"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'dtp
        '
        Me.dtp.CalendarFont = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp.CustomFormat = "dddd'  'dd'  'MMMM'  'yyyy'   -   'hh : mm : ss'  ' tt"
        Me.dtp.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtp.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp.Location = New System.Drawing.Point(8, 83)
        Me.dtp.Name = "dtp"
        Me.dtp.ShowUpDown = True
        Me.dtp.Size = New System.Drawing.Size(810, 38)
        Me.dtp.TabIndex = 40
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.Panel8)
        Me.TabPage3.Controls.Add(Me.Panel6)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(826, 385)
        Me.TabPage3.TabIndex = 7
        Me.TabPage3.Text = "mult_dd"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel8.Controls.Add(Me.nest_cb)
        Me.Panel8.Controls.Add(Me.Panel9)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(666, 385)
        Me.Panel8.TabIndex = 51
        '
        'nest_cb
        '
        Me.nest_cb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nest_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nest_cb.FormattingEnabled = True
        Me.nest_cb.ItemHeight = 24
        Me.nest_cb.Location = New System.Drawing.Point(0, 29)
        Me.nest_cb.Name = "nest_cb"
        Me.nest_cb.Size = New System.Drawing.Size(666, 356)
        Me.nest_cb.TabIndex = 0
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.par_lab)
        Me.Panel9.Controls.Add(Me.use_par_but)
        Me.Panel9.Controls.Add(Me.Label14)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(666, 29)
        Me.Panel9.TabIndex = 1
        '
        'par_lab
        '
        Me.par_lab.BackColor = System.Drawing.Color.GhostWhite
        Me.par_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.par_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.par_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.par_lab.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.par_lab.Location = New System.Drawing.Point(69, 0)
        Me.par_lab.Name = "par_lab"
        Me.par_lab.Size = New System.Drawing.Size(327, 29)
        Me.par_lab.TabIndex = 9
        Me.par_lab.Text = "Label13"
        Me.par_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'use_par_but
        '
        Me.use_par_but.BackColor = System.Drawing.Color.PaleGreen
        Me.use_par_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.use_par_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.use_par_but.Location = New System.Drawing.Point(396, 0)
        Me.use_par_but.Name = "use_par_but"
        Me.use_par_but.Size = New System.Drawing.Size(270, 29)
        Me.use_par_but.TabIndex = 48
        Me.use_par_but.Text = "Use Parent Name and Exit"
        Me.use_par_but.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(69, 29)
        Me.Label14.TabIndex = 47
        Me.Label14.Text = "Parent:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.use_psel_but)
        Me.Panel6.Controls.Add(Me.restart_but)
        Me.Panel6.Controls.Add(Me.bak_but)
        Me.Panel6.Controls.Add(Me.use_sel_but)
        Me.Panel6.Controls.Add(Me.Button31)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(666, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel6.Size = New System.Drawing.Size(160, 385)
        Me.Panel6.TabIndex = 50
        '
        'use_psel_but
        '
        Me.use_psel_but.BackColor = System.Drawing.Color.GreenYellow
        Me.use_psel_but.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.use_psel_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.use_psel_but.Location = New System.Drawing.Point(4, 223)
        Me.use_psel_but.Name = "use_psel_but"
        Me.use_psel_but.Size = New System.Drawing.Size(152, 48)
        Me.use_psel_but.TabIndex = 50
        Me.use_psel_but.Text = "Use Parent/Selection and Exit"
        Me.use_psel_but.UseVisualStyleBackColor = False
        '
        'restart_but
        '
        Me.restart_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.restart_but.Dock = System.Windows.Forms.DockStyle.Top
        Me.restart_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.restart_but.Location = New System.Drawing.Point(4, 38)
        Me.restart_but.Name = "restart_but"
        Me.restart_but.Size = New System.Drawing.Size(152, 35)
        Me.restart_but.TabIndex = 6
        Me.restart_but.Text = "Restart"
        Me.restart_but.UseVisualStyleBackColor = False
        '
        'bak_but
        '
        Me.bak_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.bak_but.Dock = System.Windows.Forms.DockStyle.Top
        Me.bak_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bak_but.Location = New System.Drawing.Point(4, 4)
        Me.bak_but.Name = "bak_but"
        Me.bak_but.Size = New System.Drawing.Size(152, 34)
        Me.bak_but.TabIndex = 8
        Me.bak_but.Text = "Back"
        Me.bak_but.UseVisualStyleBackColor = False
        '
        'use_sel_but
        '
        Me.use_sel_but.BackColor = System.Drawing.Color.PaleGreen
        Me.use_sel_but.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.use_sel_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.use_sel_but.Location = New System.Drawing.Point(4, 271)
        Me.use_sel_but.Name = "use_sel_but"
        Me.use_sel_but.Size = New System.Drawing.Size(152, 77)
        Me.use_sel_but.TabIndex = 49
        Me.use_sel_but.Text = "Use Selection " & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "and Exit"
        Me.use_sel_but.UseVisualStyleBackColor = False
        '
        'Button31
        '
        Me.Button31.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button31.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button31.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button31.Location = New System.Drawing.Point(4, 348)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(152, 33)
        Me.Button31.TabIndex = 7
        Me.Button31.Text = "Cancel"
        Me.Button31.UseVisualStyleBackColor = False
        '
        'cms_copy_paste
        '
        Me.cms_copy_paste.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_copy_paste.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_copy_paste.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CancelToolStripMenuItem, Me.ToolStripSeparator24, Me.cms_clika_fin, Me.ToolStripSeparator25, Me.cms_clika_cls})
        Me.cms_copy_paste.Name = "cms_map_clicka"
        Me.cms_copy_paste.Size = New System.Drawing.Size(140, 118)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Image = My.Resources.Resources.cut_new1
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(139, 34)
        Me.CancelToolStripMenuItem.Text = "Cut"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(136, 6)
        '
        'cms_clika_fin
        '
        Me.cms_clika_fin.Image = My.Resources.Resources.copy_new
        Me.cms_clika_fin.Name = "cms_clika_fin"
        Me.cms_clika_fin.Size = New System.Drawing.Size(139, 34)
        Me.cms_clika_fin.Text = "Copy"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(136, 6)
        '
        'cms_clika_cls
        '
        Me.cms_clika_cls.Image = My.Resources.Resources.paste_new
        Me.cms_clika_cls.Name = "cms_clika_cls"
        Me.cms_clika_cls.Size = New System.Drawing.Size(139, 34)
        Me.cms_clika_cls.Text = "Paste"
        '
        'axon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(834, 411)
        Me.Controls.Add(Me.axon_taba)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.Fixed3D
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "axon"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "wwwwwwwwwwwwwww"
        Me.numb_pana_1.ResumeLayout(False)
        Me.main_mult_numa_pana.ResumeLayout(False)
        Me.mult_num_pana.ResumeLayout(False)
        Me.np3.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.qpik_pana.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.xyz_xyz_pana.ResumeLayout(False)
        Me.xyz_xyz_pana.PerformLayout()
        Me.xyz_opt_pana.ResumeLayout(False)
        Me.xyz_opt_pana.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel16.ResumeLayout(False)
        Me.az_pana.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel15.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel17.ResumeLayout(False)
        Me.Panel17.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.xyz_tab.ResumeLayout(False)
        Me.items_tab.ResumeLayout(False)
        Me.list_pana_1.ResumeLayout(False)
        Me.list_pana_1.PerformLayout()
        Me.val_tab.ResumeLayout(False)
        Me.axon_taba.ResumeLayout(False)
        Me.date_tab.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel9.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.cms_copy_paste.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
