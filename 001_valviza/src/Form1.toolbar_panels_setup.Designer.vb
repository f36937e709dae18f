Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()

        Me.ToolTip1.SetToolTip(Me.Button32, "Increase Photo Preview Size")
        Me.Button32.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(457, 2)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(18, 40)
        Me.Label18.TabIndex = 44
        Me.Label18.Text = "?"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button30
        '
        Me.Button30.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button30.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button30.Location = New System.Drawing.Point(2, 2)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(42, 40)
        Me.Button30.TabIndex = 22
        Me.Button30.Text = "Close"
        Me.Button30.UseVisualStyleBackColor = False
        '
        'mbar_gps
        '
        Me.mbar_gps.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mbar_gps.Controls.Add(Me.gps_mode_lab)
        Me.mbar_gps.Controls.Add(Me.gps_pick_pana)
        Me.mbar_gps.Controls.Add(Me.gps_but)
        Me.mbar_gps.Controls.Add(Me.Button23)
        Me.mbar_gps.Controls.Add(Me.Label16)
        Me.mbar_gps.Controls.Add(Me.Button25)
        Me.mbar_gps.Location = New System.Drawing.Point(12, 199)
        Me.mbar_gps.Name = "mbar_gps"
        Me.mbar_gps.Padding = New System.Windows.Forms.Padding(2)
        Me.mbar_gps.Size = New System.Drawing.Size(500, 44)
        Me.mbar_gps.TabIndex = 33
        '
        'gps_mode_lab
        '
        Me.gps_mode_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gps_mode_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gps_mode_lab.Location = New System.Drawing.Point(112, 2)
        Me.gps_mode_lab.Name = "gps_mode_lab"
        Me.gps_mode_lab.Size = New System.Drawing.Size(176, 40)
        Me.gps_mode_lab.TabIndex = 61
        Me.gps_mode_lab.Text = "G1"
        Me.gps_mode_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'gps_pick_pana
        '
        Me.gps_pick_pana.BackColor = System.Drawing.Color.Transparent
        Me.gps_pick_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gps_pick_pana.Controls.Add(Me.Button24)
        Me.gps_pick_pana.Controls.Add(Me.Button26)
        Me.gps_pick_pana.Dock = System.Windows.Forms.DockStyle.Right
        Me.gps_pick_pana.Location = New System.Drawing.Point(288, 2)
        Me.gps_pick_pana.Name = "gps_pick_pana"
        Me.gps_pick_pana.Size = New System.Drawing.Size(120, 40)
        Me.gps_pick_pana.TabIndex = 58
        '
        'Button24
        '
        Me.Button24.BackColor = System.Drawing.Color.LightSalmon
        Me.Button24.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button24.Location = New System.Drawing.Point(87, 0)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(31, 38)
        Me.Button24.TabIndex = 50
        Me.Button24.Text = "X"
        Me.ToolTip1.SetToolTip(Me.Button24, "Remove GPS Pick Point")
        Me.Button24.UseVisualStyleBackColor = False
        '
        'Button26
        '
        Me.Button26.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button26.Location = New System.Drawing.Point(0, 0)
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(87, 38)
        Me.Button26.TabIndex = 29
        Me.Button26.Text = "Pick BP"
        Me.ToolTip1.SetToolTip(Me.Button26, "Pick GPS Basepoint")
        Me.Button26.UseVisualStyleBackColor = True
        '
        'gps_but
        '
        Me.gps_but.BackColor = System.Drawing.Color.White
        Me.gps_but.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gps_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.gps_but.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.gps_but.Location = New System.Drawing.Point(44, 2)
        Me.gps_but.Name = "gps_but"
        Me.gps_but.Size = New System.Drawing.Size(68, 40)
        Me.gps_but.TabIndex = 60
        Me.gps_but.Text = "GPS ON"
        Me.gps_but.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.gps_but, "Switch GPS on or Off")
        '
        'Button23
        '
        Me.Button23.BackColor = System.Drawing.Color.LightYellow
        Me.Button23.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button23.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.Location = New System.Drawing.Point(408, 2)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(72, 40)
        Me.Button23.TabIndex = 56
        Me.Button23.Text = "Settings"
        Me.Button23.UseVisualStyleBackColor = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(480, 2)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(18, 40)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "?"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button25
        '
        Me.Button25.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button25.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button25.Location = New System.Drawing.Point(2, 2)
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(42, 40)
        Me.Button25.TabIndex = 22
        Me.Button25.Text = "Close"
        Me.Button25.UseVisualStyleBackColor = False
        '
        'mbar_select
        '
        Me.mbar_select.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mbar_select.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mbar_select.Controls.Add(Me.Panel5)
        Me.mbar_select.Controls.Add(Me.Panel6)
        Me.mbar_select.Controls.Add(Me.Panel3)
        Me.mbar_select.Location = New System.Drawing.Point(42, 2)
        Me.mbar_select.Name = "mbar_select"
        Me.mbar_select.Size = New System.Drawing.Size(510, 44)
        Me.mbar_select.TabIndex = 25
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.MintCream
        Me.Panel5.Controls.Add(Me.tally_lab)
        Me.Panel5.Controls.Add(Me.cb_mode)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(124, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(94, 42)
        Me.Panel5.TabIndex = 30
        '
        'tally_lab
        '
        Me.tally_lab.BackColor = System.Drawing.Color.Orange
        Me.tally_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tally_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tally_lab.Location = New System.Drawing.Point(0, 0)
        Me.tally_lab.Name = "tally_lab"
        Me.tally_lab.Size = New System.Drawing.Size(94, 18)
        Me.tally_lab.TabIndex = 27
        Me.tally_lab.Text = "lxxxxxxx"
        Me.tally_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.tally_lab, "An orange background indicates no XYZ present")
        '
        'cb_mode
        '
        Me.cb_mode.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.cb_mode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cb_mode.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cb_mode.FormattingEnabled = True
        Me.cb_mode.ItemHeight = 16
        Me.cb_mode.Location = New System.Drawing.Point(0, 18)
        Me.cb_mode.Name = "cb_mode"
        Me.cb_mode.Size = New System.Drawing.Size(94, 24)
        Me.cb_mode.TabIndex = 11
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel6.Controls.Add(Me.adj_vert_but)
        Me.Panel6.Controls.Add(Me.Button34)
        Me.Panel6.Controls.Add(Me.lockzoom_but)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(124, 42)
        Me.Panel6.TabIndex = 31
        '
        'adj_vert_but
        '
        Me.adj_vert_but.BackColor = System.Drawing.Color.White
        Me.adj_vert_but.Dock = System.Windows.Forms.DockStyle.Fill
        Me.adj_vert_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.adj_vert_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.adj_vert_but.Image = Global.valviza.My.Resources.Resources.vertice
        Me.adj_vert_but.Location = New System.Drawing.Point(40, 0)
        Me.adj_vert_but.Name = "adj_vert_but"
        Me.adj_vert_but.Size = New System.Drawing.Size(49, 42)
        Me.adj_vert_but.TabIndex = 46
        Me.ToolTip1.SetToolTip(Me.adj_vert_but, "Modify Vertice Mode")
        Me.adj_vert_but.UseVisualStyleBackColor = False
        '
        'Button34
        '
        Me.Button34.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button34.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button34.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button34.Image = Global.valviza.My.Resources.Resources.left_object1
        Me.Button34.Location = New System.Drawing.Point(89, 0)
        Me.Button34.Name = "Button34"
        Me.Button34.Size = New System.Drawing.Size(35, 42)
        Me.Button34.TabIndex = 8
        Me.ToolTip1.SetToolTip(Me.Button34, "Select previous item")
        Me.Button34.UseVisualStyleBackColor = False
        '
        'lockzoom_but
        '
        Me.lockzoom_but.BackColor = System.Drawing.Color.White
        Me.lockzoom_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.lockzoom_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lockzoom_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lockzoom_but.Image = Global.valviza.My.Resources.Resources.new_zoomlok_obj
        Me.lockzoom_but.Location = New System.Drawing.Point(0, 0)
        Me.lockzoom_but.Name = "lockzoom_but"
        Me.lockzoom_but.Size = New System.Drawing.Size(40, 42)
        Me.lockzoom_but.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.lockzoom_but, "Toggle zoom lock on objects.")
        Me.lockzoom_but.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.PaleGreen
        Me.Panel3.Controls.Add(Me.Label4)
        Me.Panel3.Controls.Add(Me.adv_but)
        Me.Panel3.Controls.Add(Me.Button43)
        Me.Panel3.Controls.Add(Me.map_copy_but)
        Me.Panel3.Controls.Add(Me.map_add_but)
        Me.Panel3.Controls.Add(Me.map_plot_but)
        Me.Panel3.Controls.Add(Me.Button33)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(218, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(290, 42)
        Me.Panel3.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightYellow
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(195, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(63, 42)
        Me.Label4.TabIndex = 52
        Me.Label4.Text = "Tools"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'adv_but
        '
        Me.adv_but.BackColor = System.Drawing.Color.DarkTurquoise
        Me.adv_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.adv_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.adv_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.adv_but.Location = New System.Drawing.Point(155, 0)
        Me.adv_but.Name = "adv_but"
        Me.adv_but.Size = New System.Drawing.Size(40, 42)
        Me.adv_but.TabIndex = 54
        Me.adv_but.Text = "ADV"
        Me.ToolTip1.SetToolTip(Me.adv_but, "Copy current object and plot on map.")
        Me.adv_but.UseVisualStyleBackColor = False
        Me.adv_but.Visible = False
        '
        'Button43
        '
        Me.Button43.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Button43.BackgroundImage = Global.valviza.My.Resources.Resources.sidebar3
        Me.Button43.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button43.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button43.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button43.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button43.ForeColor = System.Drawing.Color.Black
        Me.Button43.Location = New System.Drawing.Point(258, 0)
        Me.Button43.Name = "Button43"
        Me.Button43.Size = New System.Drawing.Size(32, 42)
        Me.Button43.TabIndex = 53
        Me.ToolTip1.SetToolTip(Me.Button43, "Toggle Sidebar Menu")
        Me.Button43.UseVisualStyleBackColor = False
        '
        'map_copy_but
        '
        Me.map_copy_but.BackColor = System.Drawing.Color.White
        Me.map_copy_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.map_copy_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.map_copy_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.map_copy_but.Image = Global.valviza.My.Resources.Resources.new_copyadd_obj
        Me.map_copy_but.Location = New System.Drawing.Point(115, 0)
        Me.map_copy_but.Name = "map_copy_but"
        Me.map_copy_but.Size = New System.Drawing.Size(40, 42)
        Me.map_copy_but.TabIndex = 29
        Me.ToolTip1.SetToolTip(Me.map_copy_but, "Copy current object and plot on map.")
        Me.map_copy_but.UseVisualStyleBackColor = False
        '
        'map_add_but
        '
        Me.map_add_but.BackColor = System.Drawing.Color.White
        Me.map_add_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.map_add_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.map_add_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.map_add_but.Image = Global.valviza.My.Resources.Resources.new_add_obj
        Me.map_add_but.Location = New System.Drawing.Point(75, 0)
        Me.map_add_but.Name = "map_add_but"
        Me.map_add_but.Size = New System.Drawing.Size(40, 42)
        Me.map_add_but.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.map_add_but, "Add a new object and Pick its location on map.")
        Me.map_add_but.UseVisualStyleBackColor = False
        '
        'map_plot_but
        '
        Me.map_plot_but.BackColor = System.Drawing.Color.White
        Me.map_plot_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.map_plot_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.map_plot_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.map_plot_but.Image = Global.valviza.My.Resources.Resources.new_pick_obj22
        Me.map_plot_but.Location = New System.Drawing.Point(35, 0)
        Me.map_plot_but.Name = "map_plot_but"
        Me.map_plot_but.Size = New System.Drawing.Size(40, 42)
        Me.map_plot_but.TabIndex = 18
        Me.ToolTip1.SetToolTip(Me.map_plot_but, "Pick location for the selected Object." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10))
        Me.map_plot_but.UseVisualStyleBackColor = False
        '
        'Button33
        '
        Me.Button33.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button33.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button33.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button33.Image = Global.valviza.My.Resources.Resources.right_object
        Me.Button33.Location = New System.Drawing.Point(0, 0)
        Me.Button33.Name = "Button33"
        Me.Button33.Size = New System.Drawing.Size(35, 42)
        Me.Button33.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.Button33, "Select next item")
        Me.Button33.UseVisualStyleBackColor = False
        '
        'mbar_multi4
        '
        Me.mbar_multi4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mbar_multi4.Controls.Add(Me.m4_butt)
        Me.mbar_multi4.Controls.Add(Me.Label14)
        Me.mbar_multi4.Controls.Add(Me.Button10)
        Me.mbar_multi4.Location = New System.Drawing.Point(425, 401)
        Me.mbar_multi4.Name = "mbar_multi4"
        Me.mbar_multi4.Padding = New System.Windows.Forms.Padding(1)
        Me.mbar_multi4.Size = New System.Drawing.Size(190, 44)
        Me.mbar_multi4.TabIndex = 32
        '
        'm4_butt
        '
        Me.m4_butt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.m4_butt.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.m4_butt.Location = New System.Drawing.Point(57, 1)
        Me.m4_butt.Name = "m4_butt"
        Me.m4_butt.Size = New System.Drawing.Size(112, 42)
        Me.m4_butt.TabIndex = 23
        Me.m4_butt.Text = "crop/move items/radius"
        Me.m4_butt.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(169, 1)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(20, 42)
        Me.Label14.TabIndex = 44
        Me.Label14.Text = "?"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(1, 1)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(56, 42)
        Me.Button10.TabIndex = 25
        Me.Button10.Text = "Cancel"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'mbar_vertex
        '
        Me.mbar_vertex.BackColor = System.Drawing.Color.LavenderBlush
        Me.mbar_vertex.Controls.Add(Me.ve_mve_but)
        Me.mbar_vertex.Controls.Add(Me.ve_del_but)
        Me.mbar_vertex.Controls.Add(Me.vert_ob_but)
        Me.mbar_vertex.Controls.Add(Me.vert_op_but)
        Me.mbar_vertex.Controls.Add(Me.vert_cl_but)
        Me.mbar_vertex.Controls.Add(Me.ve_add_but)
        Me.mbar_vertex.Controls.Add(Me.Label11)
        Me.mbar_vertex.Controls.Add(Me.Button8)
        Me.mbar_vertex.Location = New System.Drawing.Point(387, 52)
        Me.mbar_vertex.Name = "mbar_vertex"
        Me.mbar_vertex.Padding = New System.Windows.Forms.Padding(3)
        Me.mbar_vertex.Size = New System.Drawing.Size(371, 44)
        Me.mbar_vertex.TabIndex = 31
        '
        've_mve_but
        '
        Me.ve_mve_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.ve_mve_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ve_mve_but.Location = New System.Drawing.Point(153, 3)
        Me.ve_mve_but.Name = "ve_mve_but"
        Me.ve_mve_but.Size = New System.Drawing.Size(50, 38)
        Me.ve_mve_but.TabIndex = 49
        Me.ve_mve_but.Text = "Move Vertex"
        Me.ToolTip1.SetToolTip(Me.ve_mve_but, "Move Vertex")
        Me.ve_mve_but.UseVisualStyleBackColor = True
        '
        've_del_but
        '
        Me.ve_del_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.ve_del_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ve_del_but.ForeColor = System.Drawing.Color.DarkRed
        Me.ve_del_but.Location = New System.Drawing.Point(103, 3)
        Me.ve_del_but.Name = "ve_del_but"
        Me.ve_del_but.Size = New System.Drawing.Size(50, 38)
        Me.ve_del_but.TabIndex = 25
        Me.ve_del_but.Text = "Delete Vertex"
        Me.ToolTip1.SetToolTip(Me.ve_del_but, "Delete Vertex")
        Me.ve_del_but.UseVisualStyleBackColor = True
        '
        'vert_ob_but
        '
        Me.vert_ob_but.BackColor = System.Drawing.Color.White
        Me.vert_ob_but.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vert_ob_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.vert_ob_but.Location = New System.Drawing.Point(209, 3)
        Me.vert_ob_but.Name = "vert_ob_but"
        Me.vert_ob_but.Size = New System.Drawing.Size(47, 38)
        Me.vert_ob_but.TabIndex = 32
        Me.vert_ob_but.Text = "Object"
        Me.vert_ob_but.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.vert_ob_but, "Set to Objects")
        '
        'vert_op_but
        '
        Me.vert_op_but.BackColor = System.Drawing.Color.White
        Me.vert_op_but.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vert_op_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.vert_op_but.Location = New System.Drawing.Point(256, 3)
        Me.vert_op_but.Name = "vert_op_but"
        Me.vert_op_but.Size = New System.Drawing.Size(47, 38)
        Me.vert_op_but.TabIndex = 50
        Me.vert_op_but.Text = "Open Line"
        Me.vert_op_but.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.vert_op_but, "Set to Open Line")
        '
        'vert_cl_but
        '
        Me.vert_cl_but.BackColor = System.Drawing.Color.White
        Me.vert_cl_but.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vert_cl_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.vert_cl_but.Location = New System.Drawing.Point(303, 3)
        Me.vert_cl_but.Name = "vert_cl_but"
        Me.vert_cl_but.Size = New System.Drawing.Size(47, 38)
        Me.vert_cl_but.TabIndex = 51
        Me.vert_cl_but.Text = "Closed Line"
        Me.vert_cl_but.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.vert_cl_but, "Set to Closed Line")
        '
        've_add_but
        '
        Me.ve_add_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.ve_add_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ve_add_but.Location = New System.Drawing.Point(53, 3)
        Me.ve_add_but.Name = "ve_add_but"
        Me.ve_add_but.Size = New System.Drawing.Size(50, 38)
        Me.ve_add_but.TabIndex = 45
        Me.ve_add_but.Text = "Add Vertex"
        Me.ToolTip1.SetToolTip(Me.ve_add_but, "Add Vertex")
        Me.ve_add_but.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(350, 3)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 38)
        Me.Label11.TabIndex = 44
        Me.Label11.Text = "?"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(3, 3)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(50, 38)
        Me.Button8.TabIndex = 22
        Me.Button8.Text = "Exit"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'mbar_rotate
        '
        Me.mbar_rotate.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.mbar_rotate.Controls.Add(Me.rotgam_combo)
        Me.mbar_rotate.Controls.Add(Me.ima_mov_but)
        Me.mbar_rotate.Controls.Add(Me.ima_bp_but)
        Me.mbar_rotate.Controls.Add(Me.ima_str_but)
        Me.mbar_rotate.Controls.Add(Me.Button47)
        Me.mbar_rotate.Controls.Add(Me.Button48)
        Me.mbar_rotate.Controls.Add(Me.rot_nu)
        Me.mbar_rotate.Controls.Add(Me.Label12)
        Me.mbar_rotate.Controls.Add(Me.Label10)
        Me.mbar_rotate.Controls.Add(Me.Button9)
        Me.mbar_rotate.Controls.Add(Me.rot_sel_lab)
        Me.mbar_rotate.Location = New System.Drawing.Point(50, 451)
        Me.mbar_rotate.Name = "mbar_rotate"
        Me.mbar_rotate.Padding = New System.Windows.Forms.Padding(1)
        Me.mbar_rotate.Size = New System.Drawing.Size(520, 44)
        Me.mbar_rotate.TabIndex = 30
        '
        'rotgam_combo
        '
        Me.rotgam_combo.BackColor = System.Drawing.Color.LemonChiffon
        Me.rotgam_combo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rotgam_combo.FormattingEnabled = True
        Me.rotgam_combo.Items.AddRange(New Object() {"Rotate", "Enhance"})
        Me.rotgam_combo.Location = New System.Drawing.Point(45, 19)
        Me.rotgam_combo.Name = "rotgam_combo"
        Me.rotgam_combo.Size = New System.Drawing.Size(88, 24)
        Me.rotgam_combo.TabIndex = 76
        '
        'ima_mov_but
        '
        Me.ima_mov_but.BackColor = System.Drawing.Color.White
        Me.ima_mov_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.ima_mov_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ima_mov_but.Location = New System.Drawing.Point(234, 1)
        Me.ima_mov_but.Name = "ima_mov_but"
        Me.ima_mov_but.Size = New System.Drawing.Size(51, 42)
        Me.ima_mov_but.TabIndex = 55
        Me.ima_mov_but.Text = "Move"
        Me.ToolTip1.SetToolTip(Me.ima_mov_but, "Move Image")
        Me.ima_mov_but.UseVisualStyleBackColor = False
        '
        'ima_bp_but
        '
        Me.ima_bp_but.BackColor = System.Drawing.Color.White
        Me.ima_bp_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.ima_bp_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ima_bp_but.Location = New System.Drawing.Point(285, 1)
        Me.ima_bp_but.Name = "ima_bp_but"
        Me.ima_bp_but.Size = New System.Drawing.Size(56, 42)
        Me.ima_bp_but.TabIndex = 56
        Me.ima_bp_but.Text = "Pick BP"
        Me.ToolTip1.SetToolTip(Me.ima_bp_but, "Select Basepoint on map")
        Me.ima_bp_but.UseVisualStyleBackColor = False
        '
        'ima_str_but
        '
        Me.ima_str_but.BackColor = System.Drawing.Color.White
        Me.ima_str_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.ima_str_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ima_str_but.Location = New System.Drawing.Point(341, 1)
        Me.ima_str_but.Name = "ima_str_but"
        Me.ima_str_but.Size = New System.Drawing.Size(51, 42)
        Me.ima_str_but.TabIndex = 57
        Me.ima_str_but.Text = "Stretch"
        Me.ToolTip1.SetToolTip(Me.ima_str_but, "Stretch Image")
        Me.ima_str_but.UseVisualStyleBackColor = False
        '
        'Button47
        '
        Me.Button47.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button47.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button47.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button47.Image = Global.valviza.My.Resources.Resources.left_object1
        Me.Button47.Location = New System.Drawing.Point(392, 1)
        Me.Button47.Name = "Button47"
        Me.Button47.Size = New System.Drawing.Size(29, 42)
        Me.Button47.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.Button47, "Select previous item")
        Me.Button47.UseVisualStyleBackColor = False
        '
        'Button48
        '
        Me.Button48.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button48.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button48.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button48.Image = Global.valviza.My.Resources.Resources.right_object
        Me.Button48.Location = New System.Drawing.Point(421, 1)
        Me.Button48.Name = "Button48"
        Me.Button48.Size = New System.Drawing.Size(29, 42)
        Me.Button48.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.Button48, "Select next item")
        Me.Button48.UseVisualStyleBackColor = False
        '
        'rot_nu
        '
        Me.rot_nu.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.rot_nu.DecimalPlaces = 1
        Me.rot_nu.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rot_nu.Location = New System.Drawing.Point(137, 5)
        Me.rot_nu.Margin = New System.Windows.Forms.Padding(0)
        Me.rot_nu.Maximum = New Decimal(New Integer() {359, 0, 0, 0})
        Me.rot_nu.Minimum = New Decimal(New Integer() {359, 0, 0, -2147483648})
        Me.rot_nu.Name = "rot_nu"
        Me.rot_nu.Size = New System.Drawing.Size(96, 35)
        Me.rot_nu.TabIndex = 45
        Me.ToolTip1.SetToolTip(Me.rot_nu, "Set Image Rotate value +/-")
        Me.rot_nu.Value = New Decimal(New Integer() {3186, 0, 0, 65536})
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.LightYellow
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(450, 1)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 42)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "More"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(501, 1)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(18, 42)
        Me.Label10.TabIndex = 44
        Me.Label10.Text = "?"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(1, 1)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(42, 42)
        Me.Button9.TabIndex = 22
        Me.Button9.Text = "Close"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'rot_sel_lab
        '
        Me.rot_sel_lab.BackColor = System.Drawing.Color.Gainsboro
        Me.rot_sel_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rot_sel_lab.Location = New System.Drawing.Point(45, -1)
        Me.rot_sel_lab.Name = "rot_sel_lab"
        Me.rot_sel_lab.Size = New System.Drawing.Size(88, 20)
        Me.rot_sel_lab.TabIndex = 54
        Me.rot_sel_lab.Text = "Rotate/Enhance"
        Me.rot_sel_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'map_info_lab
        '
        Me.map_info_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.map_info_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.map_info_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.map_info_lab.ForeColor = System.Drawing.Color.Black
        Me.map_info_lab.Location = New System.Drawing.Point(775, 52)
        Me.map_info_lab.Name = "map_info_lab"
        Me.map_info_lab.Size = New System.Drawing.Size(95, 44)
        Me.map_info_lab.TabIndex = 29
        Me.map_info_lab.Text = "dfdfd" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "dfghdfg"
        Me.map_info_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mbar_cancel
        '
        Me.mbar_cancel.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mbar_cancel.Controls.Add(Me.cana_but)
        Me.mbar_cancel.Controls.Add(Me.mbar_cancel_help)
        Me.mbar_cancel.Location = New System.Drawing.Point(776, 1)
        Me.mbar_cancel.Name = "mbar_cancel"
        Me.mbar_cancel.Padding = New System.Windows.Forms.Padding(1)
        Me.mbar_cancel.Size = New System.Drawing.Size(95, 44)
        Me.mbar_cancel.TabIndex = 29
        '
        'cana_but
        '
        Me.cana_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cana_but.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cana_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cana_but.Location = New System.Drawing.Point(1, 1)
        Me.cana_but.Name = "cana_but"
        Me.cana_but.Size = New System.Drawing.Size(73, 42)
        Me.cana_but.TabIndex = 25
        Me.cana_but.Text = "Cancel"
        Me.cana_but.UseVisualStyleBackColor = False
        '
        'mbar_cancel_help
        '
        Me.mbar_cancel_help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.mbar_cancel_help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mbar_cancel_help.Dock = System.Windows.Forms.DockStyle.Right
        Me.mbar_cancel_help.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mbar_cancel_help.Location = New System.Drawing.Point(74, 1)
        Me.mbar_cancel_help.Name = "mbar_cancel_help"
        Me.mbar_cancel_help.Size = New System.Drawing.Size(20, 42)
        Me.mbar_cancel_help.TabIndex = 45
        Me.mbar_cancel_help.Text = "?"
        Me.mbar_cancel_help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mbar_circs
        '
        Me.mbar_circs.BackColor = System.Drawing.Color.PaleGreen
        Me.mbar_circs.Controls.Add(Me.c1_val_but)
        Me.mbar_circs.Controls.Add(Me.c1_pik_but)
        Me.mbar_circs.Controls.Add(Me.c2_pik_but)
        Me.mbar_circs.Controls.Add(Me.c2_val_but)
        Me.mbar_circs.Controls.Add(Me.Button4)
        Me.mbar_circs.Controls.Add(Me.Label8)
        Me.mbar_circs.Controls.Add(Me.Button6)
        Me.mbar_circs.Location = New System.Drawing.Point(5, 148)
        Me.mbar_circs.Name = "mbar_circs"
        Me.mbar_circs.Size = New System.Drawing.Size(402, 44)
        Me.mbar_circs.TabIndex = 28
        '
        'c1_val_but
        '
        Me.c1_val_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.c1_val_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.c1_val_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1_val_but.Location = New System.Drawing.Point(114, 0)
        Me.c1_val_but.Name = "c1_val_but"
        Me.c1_val_but.Size = New System.Drawing.Size(65, 44)
        Me.c1_val_but.TabIndex = 28
        Me.c1_val_but.Text = "Set value"
        Me.ToolTip1.SetToolTip(Me.c1_val_but, "Set diameter of circle")
        Me.c1_val_but.UseVisualStyleBackColor = False
        '
        'c1_pik_but
        '
        Me.c1_pik_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.c1_pik_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.c1_pik_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c1_pik_but.Location = New System.Drawing.Point(49, 0)
        Me.c1_pik_but.Name = "c1_pik_but"
        Me.c1_pik_but.Size = New System.Drawing.Size(65, 44)
        Me.c1_pik_but.TabIndex = 29
        Me.c1_pik_but.Text = "Pick"
        Me.ToolTip1.SetToolTip(Me.c1_pik_but, "Pick Circle Centre")
        Me.c1_pik_but.UseVisualStyleBackColor = False
        '
        'c2_pik_but
        '
        Me.c2_pik_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c2_pik_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.c2_pik_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c2_pik_but.Location = New System.Drawing.Point(254, 0)
        Me.c2_pik_but.Name = "c2_pik_but"
        Me.c2_pik_but.Size = New System.Drawing.Size(65, 44)
        Me.c2_pik_but.TabIndex = 31
        Me.c2_pik_but.Text = "Pick"
        Me.ToolTip1.SetToolTip(Me.c2_pik_but, "Pick Circle Centre")
        Me.c2_pik_but.UseVisualStyleBackColor = False
        '
        'c2_val_but
        '
        Me.c2_val_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.c2_val_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.c2_val_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.c2_val_but.Location = New System.Drawing.Point(319, 0)
        Me.c2_val_but.Name = "c2_val_but"
        Me.c2_val_but.Size = New System.Drawing.Size(65, 44)
        Me.c2_val_but.TabIndex = 30
        Me.c2_val_but.Text = "Set value"
        Me.ToolTip1.SetToolTip(Me.c2_val_but, "Set diameter of circle")
        Me.c2_val_but.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(195, 2)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(44, 40)
        Me.Button4.TabIndex = 45
        Me.Button4.Text = "X"
        Me.ToolTip1.SetToolTip(Me.Button4, "Remove both Circles")
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(384, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 44)
        Me.Label8.TabIndex = 44
        Me.Label8.Text = "?"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(0, 0)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(49, 44)
        Me.Button6.TabIndex = 22
        Me.Button6.Text = "Close"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'mbar_multi2
        '
        Me.mbar_multi2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.mbar_multi2.Controls.Add(Me.mbar2_gps_but)
        Me.mbar_multi2.Controls.Add(Me.map_ml_clos_but)
        Me.mbar_multi2.Controls.Add(Me.plot2_help_lab)
        Me.mbar_multi2.Controls.Add(Me.map_ml_fin_but)
        Me.mbar_multi2.Controls.Add(Me.map_ml_canc_but)
        Me.mbar_multi2.Location = New System.Drawing.Point(3, 100)
        Me.mbar_multi2.Name = "mbar_multi2"
        Me.mbar_multi2.Padding = New System.Windows.Forms.Padding(1)
        Me.mbar_multi2.Size = New System.Drawing.Size(415, 44)
        Me.mbar_multi2.TabIndex = 27
        '
        'mbar2_gps_but
        '
        Me.mbar2_gps_but.BackColor = System.Drawing.Color.MediumBlue
        Me.mbar2_gps_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.mbar2_gps_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mbar2_gps_but.ForeColor = System.Drawing.Color.White
        Me.mbar2_gps_but.Location = New System.Drawing.Point(277, 1)
        Me.mbar2_gps_but.Name = "mbar2_gps_but"
        Me.mbar2_gps_but.Size = New System.Drawing.Size(119, 42)
        Me.mbar2_gps_but.TabIndex = 46
        Me.mbar2_gps_but.Text = "Plot as GPS"
        Me.ToolTip1.SetToolTip(Me.mbar2_gps_but, "Use GPS location as pick point")
        Me.mbar2_gps_but.UseVisualStyleBackColor = False
        '
        'map_ml_clos_but
        '
        Me.map_ml_clos_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.map_ml_clos_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.map_ml_clos_but.Location = New System.Drawing.Point(146, 1)
        Me.map_ml_clos_but.Name = "map_ml_clos_but"
        Me.map_ml_clos_but.Size = New System.Drawing.Size(131, 42)
        Me.map_ml_clos_but.TabIndex = 25
        Me.map_ml_clos_but.Text = "Close and Finish"
        Me.map_ml_clos_but.UseVisualStyleBackColor = True
        '
        'plot2_help_lab
        '
        Me.plot2_help_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.plot2_help_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plot2_help_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.plot2_help_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plot2_help_lab.Location = New System.Drawing.Point(396, 1)
        Me.plot2_help_lab.Name = "plot2_help_lab"
        Me.plot2_help_lab.Size = New System.Drawing.Size(18, 42)
        Me.plot2_help_lab.TabIndex = 44
        Me.plot2_help_lab.Text = "?"
        Me.plot2_help_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'map_ml_fin_but
        '
        Me.map_ml_fin_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.map_ml_fin_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.map_ml_fin_but.Location = New System.Drawing.Point(70, 1)
        Me.map_ml_fin_but.Name = "map_ml_fin_but"
        Me.map_ml_fin_but.Size = New System.Drawing.Size(76, 42)
        Me.map_ml_fin_but.TabIndex = 16
        Me.map_ml_fin_but.Text = "Finished"
        Me.map_ml_fin_but.UseVisualStyleBackColor = True
        '
        'map_ml_canc_but
        '
        Me.map_ml_canc_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.map_ml_canc_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.map_ml_canc_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.map_ml_canc_but.Location = New System.Drawing.Point(1, 1)
        Me.map_ml_canc_but.Name = "map_ml_canc_but"
        Me.map_ml_canc_but.Size = New System.Drawing.Size(69, 42)
        Me.map_ml_canc_but.TabIndex = 22
        Me.map_ml_canc_but.Text = "Cancel"
        Me.map_ml_canc_but.UseVisualStyleBackColor = False
        '
        'mbar_multi1
        '
        Me.mbar_multi1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mbar_multi1.Controls.Add(Me.mbar_gps_but)
        Me.mbar_multi1.Controls.Add(Me.plot_ml_but)
        Me.mbar_multi1.Controls.Add(Me.plot_mo_but)
        Me.mbar_multi1.Controls.Add(Me.plot_help_lab)
        Me.mbar_multi1.Controls.Add(Me.Button20)
        Me.mbar_multi1.Location = New System.Drawing.Point(5, 50)
        Me.mbar_multi1.Name = "mbar_multi1"
        Me.mbar_multi1.Padding = New System.Windows.Forms.Padding(1)
        Me.mbar_multi1.Size = New System.Drawing.Size(366, 44)
        Me.mbar_multi1.TabIndex = 26
        '
        'mbar_gps_but
        '
        Me.mbar_gps_but.BackColor = System.Drawing.Color.MediumBlue
        Me.mbar_gps_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.mbar_gps_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mbar_gps_but.ForeColor = System.Drawing.Color.White
        Me.mbar_gps_but.Location = New System.Drawing.Point(240, 1)
        Me.mbar_gps_but.Name = "mbar_gps_but"
        Me.mbar_gps_but.Size = New System.Drawing.Size(107, 42)
        Me.mbar_gps_but.TabIndex = 45
        Me.mbar_gps_but.Text = "Plot as GPS"
        Me.ToolTip1.SetToolTip(Me.mbar_gps_but, "Use GPS location as pick point")
        Me.mbar_gps_but.UseVisualStyleBackColor = False
        '
        'plot_ml_but
        '
        Me.plot_ml_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.plot_ml_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.plot_ml_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plot_ml_but.Location = New System.Drawing.Point(147, 1)
        Me.plot_ml_but.Name = "plot_ml_but"
        Me.plot_ml_but.Size = New System.Drawing.Size(93, 42)
        Me.plot_ml_but.TabIndex = 24
        Me.plot_ml_but.Text = "Plot Multiple LINE"
        Me.plot_ml_but.UseVisualStyleBackColor = False
        '
        'plot_mo_but
        '
        Me.plot_mo_but.BackColor = System.Drawing.Color.Salmon
        Me.plot_mo_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.plot_mo_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plot_mo_but.Location = New System.Drawing.Point(49, 1)
        Me.plot_mo_but.Name = "plot_mo_but"
        Me.plot_mo_but.Size = New System.Drawing.Size(98, 42)
        Me.plot_mo_but.TabIndex = 23
        Me.plot_mo_but.Text = "Plot Multiple OBJECT"
        Me.plot_mo_but.UseVisualStyleBackColor = False
        '
        'plot_help_lab
        '
        Me.plot_help_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.plot_help_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.plot_help_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.plot_help_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plot_help_lab.Location = New System.Drawing.Point(347, 1)
        Me.plot_help_lab.Name = "plot_help_lab"
        Me.plot_help_lab.Size = New System.Drawing.Size(18, 42)
        Me.plot_help_lab.TabIndex = 44
        Me.plot_help_lab.Text = "?"
        Me.plot_help_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button20
        '
        Me.Button20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button20.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button20.Location = New System.Drawing.Point(1, 1)
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(48, 42)
        Me.Button20.TabIndex = 25
        Me.Button20.Text = "Cancel"
        Me.Button20.UseVisualStyleBackColor = False
        '
        'main_3_pana
        '
        Me.main_3_pana.BackColor = System.Drawing.Color.PeachPuff
        Me.main_3_pana.Controls.Add(Me.map_pana)
        Me.main_3_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.main_3_pana.Location = New System.Drawing.Point(652, 0)
        Me.main_3_pana.Name = "main_3_pana"
        Me.main_3_pana.Size = New System.Drawing.Size(917, 582)
        Me.main_3_pana.TabIndex = 12
        '
        'main_1_pana
        '
        Me.main_1_pana.BackColor = System.Drawing.Color.Linen
        Me.main_1_pana.Controls.Add(Me.edit_pana)
        Me.main_1_pana.Dock = System.Windows.Forms.DockStyle.Left
        Me.main_1_pana.Location = New System.Drawing.Point(0, 0)
        Me.main_1_pana.Name = "main_1_pana"
        Me.main_1_pana.Size = New System.Drawing.Size(166, 582)
        Me.main_1_pana.TabIndex = 13
        '
        'main_2_pana
        '
        Me.main_2_pana.BackColor = System.Drawing.Color.SeaShell
        Me.main_2_pana.Controls.Add(Me.list_pana)
        Me.main_2_pana.Dock = System.Windows.Forms.DockStyle.Left
        Me.main_2_pana.Location = New System.Drawing.Point(179, 0)
        Me.main_2_pana.Name = "main_2_pana"
        Me.main_2_pana.Size = New System.Drawing.Size(460, 582)
        Me.main_2_pana.TabIndex = 14
        '
        'header_pana
        '
        Me.header_pana.AutoSize = True
        Me.header_pana.BackColor = System.Drawing.Color.Silver
        Me.header_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.header_pana.Controls.Add(Me.note_but)
        Me.header_pana.Controls.Add(Me.list_but)
        Me.header_pana.Controls.Add(Me.io_but)
        Me.header_pana.Controls.Add(Me.wait_lab)
        Me.header_pana.Controls.Add(Me.lem_but)
        Me.header_pana.Controls.Add(Me.map_but)
        Me.header_pana.Controls.Add(Me.edit_but)
        Me.header_pana.Controls.Add(Me.tbox_but)
        Me.header_pana.Controls.Add(Me.mbox_but)
        Me.header_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.header_pana.Location = New System.Drawing.Point(0, 0)
        Me.header_pana.Name = "header_pana"
        Me.header_pana.Size = New System.Drawing.Size(1569, 62)
        Me.header_pana.TabIndex = 17
        '
        'note_but
        '
        Me.note_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.note_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.note_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.note_but.ForeColor = System.Drawing.Color.DimGray
        Me.note_but.Image = Global.valviza.My.Resources.Resources.media
        Me.note_but.Location = New System.Drawing.Point(747, 2)
        Me.note_but.Name = "note_but"
        Me.note_but.Size = New System.Drawing.Size(55, 55)
        Me.note_but.TabIndex = 54
        Me.ToolTip1.SetToolTip(Me.note_but, "User Notes and Photos")
        Me.note_but.UseVisualStyleBackColor = False
        '
        'list_but
        '
        Me.list_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.list_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.list_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.list_but.ForeColor = System.Drawing.Color.DimGray
        Me.list_but.Location = New System.Drawing.Point(511, 2)
        Me.list_but.Name = "list_but"
        Me.list_but.Size = New System.Drawing.Size(55, 55)
        Me.list_but.TabIndex = 53
        Me.list_but.Text = "LIST"
        Me.ToolTip1.SetToolTip(Me.list_but, "List Window")
        Me.list_but.UseVisualStyleBackColor = False
        '
        'io_but
        '
        Me.io_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.io_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.io_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.io_but.ForeColor = System.Drawing.Color.DimGray
        Me.io_but.Location = New System.Drawing.Point(389, 2)
        Me.io_but.Name = "io_but"
        Me.io_but.Size = New System.Drawing.Size(55, 55)
        Me.io_but.TabIndex = 52
        Me.io_but.Text = "I/O"
        Me.ToolTip1.SetToolTip(Me.io_but, "Main Interface")
        Me.io_but.UseVisualStyleBackColor = False
        '
        'wait_lab
        '
        Me.wait_lab.BackColor = System.Drawing.Color.Snow
        Me.wait_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.wait_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.wait_lab.ForeColor = System.Drawing.Color.Black
        Me.wait_lab.Location = New System.Drawing.Point(959, 11)
        Me.wait_lab.Name = "wait_lab"
        Me.wait_lab.Size = New System.Drawing.Size(372, 31)
        Me.wait_lab.TabIndex = 51
        Me.wait_lab.Text = "Label14"
        Me.wait_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lem_but
        '
        Me.lem_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lem_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.lem_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lem_but.ForeColor = System.Drawing.Color.DimGray
        Me.lem_but.Location = New System.Drawing.Point(686, 2)
        Me.lem_but.Name = "lem_but"
        Me.lem_but.Size = New System.Drawing.Size(55, 55)
        Me.lem_but.TabIndex = 37
        Me.lem_but.Text = "Mult"
        Me.ToolTip1.SetToolTip(Me.lem_but, "List/Edit/Map Windows")
        Me.lem_but.UseVisualStyleBackColor = False
        '
        'map_but
        '
        Me.map_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.map_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.map_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.map_but.ForeColor = System.Drawing.Color.DimGray
        Me.map_but.Location = New System.Drawing.Point(625, 2)
        Me.map_but.Name = "map_but"
        Me.map_but.Size = New System.Drawing.Size(55, 55)
        Me.map_but.TabIndex = 39
        Me.map_but.Text = "MAP"
        Me.ToolTip1.SetToolTip(Me.map_but, "Map window")
        Me.map_but.UseVisualStyleBackColor = False
        '
        'edit_but
        '
        Me.edit_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.edit_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.edit_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edit_but.ForeColor = System.Drawing.Color.DimGray
        Me.edit_but.Location = New System.Drawing.Point(569, 2)
        Me.edit_but.Name = "edit_but"
        Me.edit_but.Size = New System.Drawing.Size(55, 55)
        Me.edit_but.TabIndex = 38
        Me.edit_but.Text = "EDIT"
        Me.ToolTip1.SetToolTip(Me.edit_but, "Edit window")
        Me.edit_but.UseVisualStyleBackColor = False
        '
        'tbox_but
        '
        Me.tbox_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbox_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.tbox_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tbox_but.ForeColor = System.Drawing.Color.DimGray
        Me.tbox_but.Image = Global.valviza.My.Resources.Resources.setts_but2
        Me.tbox_but.Location = New System.Drawing.Point(450, 2)
        Me.tbox_but.Name = "tbox_but"
        Me.tbox_but.Size = New System.Drawing.Size(55, 55)
        Me.tbox_but.TabIndex = 50
    End Sub

End Class
