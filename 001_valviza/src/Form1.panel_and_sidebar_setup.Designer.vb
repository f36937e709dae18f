Imports System.IO.Ports
Imports System.Math
Imports System.Convert
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        ' 
        ' Button13
        ' 
        Me.Button13.Size = New System.Drawing.Size(35, 35)
        Me.Button13.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.Button13, "Pick map location for the selected entry.")
        Me.Button13.UseVisualStyleBackColor = False
        ' 
        ' Button19
        ' 
        Me.Button19.BackColor = System.Drawing.Color.White
        Me.Button19.Image = Global.valviza.My.Resources.Resources.new_add_data
        Me.Button19.Location = New System.Drawing.Point(106, 1)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(35, 35)
        Me.Button19.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.Button19, "Add a new entry")
        Me.Button19.UseVisualStyleBackColor = False
        ' 
        ' Button64
        ' 
        Me.Button64.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button64.Image = Global.valviza.My.Resources.Resources.right_object
        Me.Button64.Location = New System.Drawing.Point(226, 1)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(35, 35)
        Me.Button64.TabIndex = 14
        Me.ToolTip1.SetToolTip(Me.Button64, "View next item")
        Me.Button64.UseVisualStyleBackColor = False
        ' 
        ' Button63
        ' 
        Me.Button63.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button63.Image = Global.valviza.My.Resources.Resources.left_object1
        Me.Button63.Location = New System.Drawing.Point(186, 1)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(35, 35)
        Me.Button63.TabIndex = 13
        Me.ToolTip1.SetToolTip(Me.Button63, "View previous item")
        Me.Button63.UseVisualStyleBackColor = False
        ' 
        ' list_pana
        ' 
        Me.list_pana.BackColor = System.Drawing.Color.Wheat
        Me.list_pana.Controls.Add(Me.lpb)
        Me.list_pana.Controls.Add(Me.lpb_menu_pana)
        Me.list_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.list_pana.Location = New System.Drawing.Point(0, 0)
        Me.list_pana.Name = "list_pana"
        Me.list_pana.Size = New System.Drawing.Size(460, 582)
        Me.list_pana.TabIndex = 2
        ' 
        ' lpb
        ' 
        Me.lpb.BackColor = System.Drawing.Color.White
        Me.lpb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lpb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lpb.Location = New System.Drawing.Point(0, 44)
        Me.lpb.Name = "lpb"
        Me.lpb.Size = New System.Drawing.Size(460, 538)
        Me.lpb.TabIndex = 3
        Me.lpb.TabStop = False
        ' 
        ' edit_pana
        ' 
        Me.edit_pana.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(192)), CInt(CByte(128)))
        Me.edit_pana.Controls.Add(Me.epb)
        Me.edit_pana.Controls.Add(Me.epb_menu_pana)
        Me.edit_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.edit_pana.Location = New System.Drawing.Point(0, 0)
        Me.edit_pana.Name = "edit_pana"
        Me.edit_pana.Size = New System.Drawing.Size(166, 582)
        Me.edit_pana.TabIndex = 4
        ' 
        ' epb
        ' 
        Me.epb.BackColor = System.Drawing.Color.White
        Me.epb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.epb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.epb.Location = New System.Drawing.Point(0, 43)
        Me.epb.Name = "epb"
        Me.epb.Size = New System.Drawing.Size(166, 539)
        Me.epb.TabIndex = 6
        Me.epb.TabStop = False
        ' 
        ' ofd
        ' 
        Me.ofd.FileName = "OpenFileDialog1"
        ' 
        ' map_pana
        ' 
        Me.map_pana.BackColor = System.Drawing.Color.Beige
        Me.map_pana.Controls.Add(Me.in_out_pana)
        Me.map_pana.Controls.Add(Me.mpb)
        Me.map_pana.Controls.Add(Me.menu_sidebar)
        Me.map_pana.Controls.Add(Me.menu_pana)
        Me.map_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.map_pana.Location = New System.Drawing.Point(0, 0)
        Me.map_pana.Name = "map_pana"
        Me.map_pana.Size = New System.Drawing.Size(917, 582)
        Me.map_pana.TabIndex = 5
        ' 
        ' in_out_pana
        ' 
        Me.in_out_pana.AutoSize = True
        Me.in_out_pana.BackColor = System.Drawing.Color.WhiteSmoke
        Me.in_out_pana.Controls.Add(Me.Button14)
        Me.in_out_pana.Controls.Add(Me.Button15)
        Me.in_out_pana.Location = New System.Drawing.Point(557, 515)
        Me.in_out_pana.Name = "in_out_pana"
        Me.in_out_pana.Size = New System.Drawing.Size(144, 63)
        Me.in_out_pana.TabIndex = 23
        ' 
        ' Button14
        ' 
        Me.Button14.BackColor = System.Drawing.Color.Silver
        Me.Button14.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button14.Location = New System.Drawing.Point(6, 5)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(62, 52)
        Me.Button14.TabIndex = 8
        Me.Button14.Text = "IN"
        Me.Button14.UseVisualStyleBackColor = False
        ' 
        ' Button15
        ' 
        Me.Button15.BackColor = System.Drawing.Color.Silver
        Me.Button15.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button15.Location = New System.Drawing.Point(77, 5)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(62, 52)
        Me.Button15.TabIndex = 9
        Me.Button15.Text = "OUT"
        Me.Button15.UseVisualStyleBackColor = False
        ' 
        ' mpb
        ' 
        Me.mpb.BackColor = System.Drawing.Color.White
        Me.mpb.Location = New System.Drawing.Point(11, 519)
        Me.mpb.Name = "mpb"
        Me.mpb.Size = New System.Drawing.Size(540, 89)
        Me.mpb.TabIndex = 3
        Me.mpb.TabStop = False
        ' 
        ' menu_sidebar
        ' 
        Me.menu_sidebar.BackColor = System.Drawing.Color.GhostWhite
        Me.menu_sidebar.Controls.Add(Me.sb_side_ovr)
        Me.menu_sidebar.Controls.Add(Me.sb_side_func)
        Me.menu_sidebar.Controls.Add(Me.sb_side_gps)
        Me.menu_sidebar.Controls.Add(Me.sb_side_mag)
        Me.menu_sidebar.Controls.Add(Me.sb_side_angle)
        Me.menu_sidebar.Controls.Add(Me.sb_side_measure)
        Me.menu_sidebar.Controls.Add(Me.sb_side_grid)
        Me.menu_sidebar.Controls.Add(Me.sb_side_photo)
        Me.menu_sidebar.Controls.Add(Me.sb_side_sketch)
        Me.menu_sidebar.Controls.Add(Me.sb_side_user)
        Me.menu_sidebar.Controls.Add(Me.sb_side_image)
        Me.menu_sidebar.Controls.Add(Me.sb_side_annon)
        Me.menu_sidebar.Controls.Add(Me.sb_side_main)
        Me.menu_sidebar.Dock = System.Windows.Forms.DockStyle.Right
        Me.menu_sidebar.Location = New System.Drawing.Point(877, 508)
        Me.menu_sidebar.Margin = New System.Windows.Forms.Padding(0)
        Me.menu_sidebar.Name = "menu_sidebar"
        Me.menu_sidebar.Padding = New System.Windows.Forms.Padding(1)
        Me.menu_sidebar.Size = New System.Drawing.Size(40, 74)
        Me.menu_sidebar.TabIndex = 25
        ' 
        ' sb_side_ovr
        ' 
        Me.sb_side_ovr.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_ovr.BackgroundImage = Global.valviza.My.Resources.Resources.ovr1
        Me.sb_side_ovr.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_ovr.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_ovr.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_ovr.Font = New System.Drawing.Font("Microsoft Sans Serif", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_ovr.Location = New System.Drawing.Point(1, 457)
        Me.sb_side_ovr.Name = "sb_side_ovr"
        Me.sb_side_ovr.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_ovr.TabIndex = 80
        Me.ToolTip1.SetToolTip(Me.sb_side_ovr, "Distance Overlay")
        Me.sb_side_ovr.UseVisualStyleBackColor = False
        ' 
        ' sb_side_func
        ' 
        Me.sb_side_func.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_func.BackgroundImage = Global.valviza.My.Resources.Resources.mapa4
        Me.sb_side_func.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_func.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_func.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_func.Font = New System.Drawing.Font("Arial", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_func.Location = New System.Drawing.Point(1, 419)
        Me.sb_side_func.Name = "sb_side_func"
        Me.sb_side_func.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_func.TabIndex = 79
        Me.ToolTip1.SetToolTip(Me.sb_side_func, "Map Functions Menu")
        Me.sb_side_func.UseVisualStyleBackColor = False
        ' 
        ' sb_side_gps
        ' 
        Me.sb_side_gps.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_gps.BackgroundImage = Global.valviza.My.Resources.Resources.gps_menu
        Me.sb_side_gps.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_gps.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_gps.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_gps.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_gps.Location = New System.Drawing.Point(1, 381)
        Me.sb_side_gps.Name = "sb_side_gps"
        Me.sb_side_gps.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_gps.TabIndex = 78
        Me.ToolTip1.SetToolTip(Me.sb_side_gps, "GPS Menu")
        Me.sb_side_gps.UseVisualStyleBackColor = False
        ' 
        ' sb_side_mag
        ' 
        Me.sb_side_mag.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_mag.BackgroundImage = Global.valviza.My.Resources.Resources.SB_mag_menu
        Me.sb_side_mag.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_mag.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_mag.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_mag.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_mag.Location = New System.Drawing.Point(1, 343)
        Me.sb_side_mag.Name = "sb_side_mag"
        Me.sb_side_mag.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_mag.TabIndex = 76
        Me.ToolTip1.SetToolTip(Me.sb_side_mag, "Magnifier")
        Me.sb_side_mag.UseVisualStyleBackColor = False
        ' 
        ' sb_side_angle
        ' 
        Me.sb_side_angle.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_angle.BackgroundImage = Global.valviza.My.Resources.Resources.SB_ang_menu1
        Me.sb_side_angle.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_angle.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_angle.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_angle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_angle.Location = New System.Drawing.Point(1, 305)
        Me.sb_side_angle.Name = "sb_side_angle"
        Me.sb_side_angle.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_angle.TabIndex = 75
        Me.ToolTip1.SetToolTip(Me.sb_side_angle, "Measure Angle")
        Me.sb_side_angle.UseVisualStyleBackColor = False
        ' 
        ' sb_side_measure
        ' 
        Me.sb_side_measure.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_measure.BackgroundImage = Global.valviza.My.Resources.Resources.SB_dis_menu
        Me.sb_side_measure.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_measure.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_measure.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_measure.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_measure.Location = New System.Drawing.Point(1, 267)
        Me.sb_side_measure.Name = "sb_side_measure"
        Me.sb_side_measure.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_measure.TabIndex = 82
        Me.ToolTip1.SetToolTip(Me.sb_side_measure, "Measure Distance")
        Me.sb_side_measure.UseVisualStyleBackColor = False
        ' 
        ' sb_side_grid
        ' 
        Me.sb_side_grid.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_grid.BackgroundImage = Global.valviza.My.Resources.Resources.grid_x21
        Me.sb_side_grid.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_grid.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_grid.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_grid.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_grid.Location = New System.Drawing.Point(1, 229)
        Me.sb_side_grid.Name = "sb_side_grid"
        Me.sb_side_grid.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_grid.TabIndex = 73
        Me.ToolTip1.SetToolTip(Me.sb_side_grid, "Grid Menu")
        Me.sb_side_grid.UseVisualStyleBackColor = False
        ' 
        ' sb_side_photo
        ' 
        Me.sb_side_photo.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_photo.BackgroundImage = Global.valviza.My.Resources.Resources.SB_photo_menu
        Me.sb_side_photo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_photo.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_photo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_photo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_photo.Location = New System.Drawing.Point(1, 191)
        Me.sb_side_photo.Name = "sb_side_photo"
        Me.sb_side_photo.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_photo.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.sb_side_photo, "Photo Menu")
        Me.sb_side_photo.UseVisualStyleBackColor = False
        ' 
        ' sb_side_sketch
        ' 
        Me.sb_side_sketch.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_sketch.BackgroundImage = Global.valviza.My.Resources.Resources.SB_sketch_menu1
        Me.sb_side_sketch.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_sketch.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_sketch.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_sketch.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_sketch.Location = New System.Drawing.Point(1, 153)
        Me.sb_side_sketch.Name = "sb_side_sketch"
        Me.sb_side_sketch.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_sketch.TabIndex = 72
        Me.ToolTip1.SetToolTip(Me.sb_side_sketch, "Sketch Menu")
        Me.sb_side_sketch.UseVisualStyleBackColor = False
        ' 
        ' sb_side_user
        ' 
        Me.sb_side_user.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_user.BackgroundImage = Global.valviza.My.Resources.Resources.SB_circs_menu
        Me.sb_side_user.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_user.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_user.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_user.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_user.Location = New System.Drawing.Point(1, 115)
        Me.sb_side_user.Name = "sb_side_user"
        Me.sb_side_user.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_user.TabIndex = 74
        Me.ToolTip1.SetToolTip(Me.sb_side_user, "User Circles Menu")
        Me.sb_side_user.UseVisualStyleBackColor = False
        ' 
        ' sb_side_image
        ' 
        Me.sb_side_image.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_image.BackgroundImage = Global.valviza.My.Resources.Resources.map_menu
        Me.sb_side_image.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_image.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_image.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_image.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_image.Location = New System.Drawing.Point(1, 77)
        Me.sb_side_image.Name = "sb_side_image"
        Me.sb_side_image.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_image.TabIndex = 77
        Me.ToolTip1.SetToolTip(Me.sb_side_image, "Image Menu")
        Me.sb_side_image.UseVisualStyleBackColor = False
        ' 
        ' sb_side_annon
        ' 
        Me.sb_side_annon.BackColor = System.Drawing.Color.OliveDrab
        Me.sb_side_annon.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_annon.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_annon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_annon.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_annon.ForeColor = System.Drawing.Color.White
        Me.sb_side_annon.Location = New System.Drawing.Point(1, 39)
        Me.sb_side_annon.Name = "sb_side_annon"
        Me.sb_side_annon.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_annon.TabIndex = 83
        Me.sb_side_annon.Text = "Aa"
        Me.ToolTip1.SetToolTip(Me.sb_side_annon, "Annotation Menu")
        Me.sb_side_annon.UseVisualStyleBackColor = False
        ' 
        ' sb_side_main
        ' 
        Me.sb_side_main.BackColor = System.Drawing.Color.Transparent
        Me.sb_side_main.BackgroundImage = Global.valviza.My.Resources.Resources.SB_main2
        Me.sb_side_main.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.sb_side_main.Dock = System.Windows.Forms.DockStyle.Top
        Me.sb_side_main.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.sb_side_main.Font = New System.Drawing.Font("Microsoft Sans Serif", 6F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sb_side_main.Location = New System.Drawing.Point(1, 1)
        Me.sb_side_main.Name = "sb_side_main"
        Me.sb_side_main.Size = New System.Drawing.Size(38, 38)
        Me.sb_side_main.TabIndex = 81
        Me.ToolTip1.SetToolTip(Me.sb_side_main, "Main Menu")
        Me.sb_side_main.UseVisualStyleBackColor = False
        ' 
        ' menu_pana
        ' 
        Me.menu_pana.BackColor = System.Drawing.Color.LemonChiffon
        Me.menu_pana.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.menu_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.menu_pana.Controls.Add(Me.mbar_anno)
        Me.menu_pana.Controls.Add(Me.mbar_grid)
        Me.menu_pana.Controls.Add(Me.mbar_rpa)
        Me.menu_pana.Controls.Add(Me.mbar_geo)
        Me.menu_pana.Controls.Add(Me.mbar_dxf)
        Me.menu_pana.Controls.Add(Me.map_info_lab_Q)
        Me.menu_pana.Controls.Add(Me.mbar_photo)
        Me.menu_pana.Controls.Add(Me.mbar_gps)
        Me.menu_pana.Controls.Add(Me.mbar_select)
        Me.menu_pana.Controls.Add(Me.mbar_multi4)
        Me.menu_pana.Controls.Add(Me.mbar_vertex)
        Me.menu_pana.Controls.Add(Me.mbar_rotate)
        Me.menu_pana.Controls.Add(Me.map_info_lab)
        Me.menu_pana.Controls.Add(Me.mbar_cancel)
        Me.menu_pana.Controls.Add(Me.mbar_circs)
        Me.menu_pana.Controls.Add(Me.mbar_multi2)
        Me.menu_pana.Controls.Add(Me.mbar_multi1)
        Me.menu_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.menu_pana.Location = New System.Drawing.Point(0, 0)
        Me.menu_pana.Name = "menu_pana"
        Me.menu_pana.Size = New System.Drawing.Size(917, 508)
        Me.menu_pana.TabIndex = 24
        ' 
        ' mbar_anno
        ' 
        Me.mbar_anno.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.mbar_anno.Controls.Add(Me.anno_edit_pana)
        Me.mbar_anno.Controls.Add(Me.Label34)
        Me.mbar_anno.Controls.Add(Me.Button31)
        Me.mbar_anno.Controls.Add(Me.Button35)
        Me.mbar_anno.Controls.Add(Me.Label35)
        Me.mbar_anno.Controls.Add(Me.Label36)
        Me.mbar_anno.Controls.Add(Me.Button29)
        Me.mbar_anno.Location = New System.Drawing.Point(10, 349)
        Me.mbar_anno.Name = "mbar_anno"
        Me.mbar_anno.Padding = New System.Windows.Forms.Padding(1)
        Me.mbar_anno.Size = New System.Drawing.Size(513, 44)
        Me.mbar_anno.TabIndex = 52
        ' 
        ' anno_edit_pana
        ' 
        Me.anno_edit_pana.BackColor = System.Drawing.Color.DarkGray
        Me.anno_edit_pana.Controls.Add(Me.anno_th_but)
        Me.anno_edit_pana.Controls.Add(Me.anno_hidebox_lab)
        Me.anno_edit_pana.Controls.Add(Me.anno_hideleader_lab)
        Me.anno_edit_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.anno_edit_pana.Location = New System.Drawing.Point(43, 1)
        Me.anno_edit_pana.Name = "anno_edit_pana"
        Me.anno_edit_pana.Padding = New System.Windows.Forms.Padding(2)
        Me.anno_edit_pana.Size = New System.Drawing.Size(201, 42)
        Me.anno_edit_pana.TabIndex = 70
        ' 
        ' anno_th_but
        ' 
        Me.anno_th_but.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(192)), CInt(CByte(192)))
        Me.anno_th_but.Dock = System.Windows.Forms.DockStyle.Fill
        Me.anno_th_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.anno_th_but.Location = New System.Drawing.Point(2, 2)
        Me.anno_th_but.Name = "anno_th_but"
        Me.anno_th_but.Size = New System.Drawing.Size(97, 38)
        Me.anno_th_but.TabIndex = 53
        Me.anno_th_but.Text = "Set Text Size" & vbCrLf & "12m"
        Me.ToolTip1.SetToolTip(Me.anno_th_but, "Set diameter of circle")
        Me.anno_th_but.UseVisualStyleBackColor = False
        ' 
        ' anno_hidebox_lab
        ' 
        Me.anno_hidebox_lab.BackColor = System.Drawing.Color.White
        Me.anno_hidebox_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.anno_hidebox_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.anno_hidebox_lab.Location = New System.Drawing.Point(99, 2)
        Me.anno_hidebox_lab.Name = "anno_hidebox_lab"
        Me.anno_hidebox_lab.Size = New System.Drawing.Size(50, 38)
        Me.anno_hidebox_lab.TabIndex = 52
        Me.anno_hidebox_lab.Text = "Hide Box"
        Me.anno_hidebox_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.anno_hidebox_lab, "Set to Open Line")
        ' 
        ' anno_hideleader_lab
        ' 
        Me.anno_hideleader_lab.BackColor = System.Drawing.Color.White
        Me.anno_hideleader_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.anno_hideleader_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.anno_hideleader_lab.Location = New System.Drawing.Point(149, 2)
        Me.anno_hideleader_lab.Name = "anno_hideleader_lab"
        Me.anno_hideleader_lab.Size = New System.Drawing.Size(50, 38)
        Me.anno_hideleader_lab.TabIndex = 51
        Me.anno_hideleader_lab.Text = "Hide Leader"
        Me.anno_hideleader_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.anno_hideleader_lab, "Set to Open Line")
        ' 
        ' Label34
        ' 
        Me.Label34.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(192)), CInt(CByte(255)), CInt(CByte(192)))
        Me.Label34.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label34.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label34.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.Location = New System.Drawing.Point(244, 1)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(59, 42)
        Me.Label34.TabIndex = 64
        Me.Label34.Text = "Add"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label34, "Add new annotation")
        ' 
        ' Button31
        ' 
        Me.Button31.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button31.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button31.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button31.Image = Global.valviza.My.Resources.Resources.left_object1
        Me.Button31.Location = New System.Drawing.Point(303, 1)
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(50, 42)
        Me.Button31.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.Button31, "Select previous item")
        Me.Button31.UseVisualStyleBackColor = False
        ' 
        ' Button35
        ' 
        Me.Button35.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button35.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button35.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button35.Image = Global.valviza.My.Resources.Resources.right_object
        Me.Button35.Location = New System.Drawing.Point(353, 1)
        Me.Button35.Name = "Button35"
        Me.Button35.Size = New System.Drawing.Size(50, 42)
        Me.Button35.TabIndex = 69
        Me.ToolTip1.SetToolTip(Me.Button35, "Select next item")
        Me.Button35.UseVisualStyleBackColor = False
        ' 
        ' Label35
        ' 
        Me.Label35.BackColor = System.Drawing.Color.LightYellow
        Me.Label35.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label35.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label35.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.Location = New System.Drawing.Point(403, 1)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(91, 42)
        Me.Label35.TabIndex = 54
        Me.Label35.Text = "More ..."
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Label36
        ' 
        Me.Label36.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(192)), CInt(CByte(128)))
        Me.Label36.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label36.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label36.Location = New System.Drawing.Point(494, 1)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(18, 42)
        Me.Label36.TabIndex = 44
        Me.Label36.Text = "?"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Button29
        ' 
        Me.Button29.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(224)), CInt(CByte(192)))
        Me.Button29.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button29.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button29.Location = New System.Drawing.Point(1, 1)
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(42, 42)
        Me.Button29.TabIndex = 22
        Me.Button29.Text = "Close"
        Me.Button29.UseVisualStyleBackColor = False
        ' 
        ' mbar_grid
        ' 
        Me.mbar_grid.BackColor = System.Drawing.Color.LightCyan
        Me.mbar_grid.Controls.Add(Me.gcol_lab)
        Me.mbar_grid.Controls.Add(Me.Button5)
        Me.mbar_grid.Controls.Add(Me.Button21)
        Me.mbar_grid.Controls.Add(Me.Button22)
        Me.mbar_grid.Controls.Add(Me.Label30)
        Me.mbar_grid.Controls.Add(Me.Button27)
        Me.mbar_grid.Location = New System.Drawing.Point(32, 399)
        Me.mbar_grid.Name = "mbar_grid"
        Me.mbar_grid.Padding = New System.Windows.Forms.Padding(2)
        Me.mbar_grid.Size = New System.Drawing.Size(375, 44)
        Me.mbar_grid.TabIndex = 50
        ' 
        ' gcol_lab
        ' 
        Me.gcol_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.gcol_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gcol_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gcol_lab.Location = New System.Drawing.Point(44, 2)
        Me.gcol_lab.Name = "gcol_lab"
        Me.gcol_lab.Size = New System.Drawing.Size(69, 40)
        Me.gcol_lab.TabIndex = 56
        Me.gcol_lab.Text = "Colour"
        Me.gcol_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.gcol_lab, "Set Grid Colour")
        ' 
        ' Button5
        ' 
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(113, 2)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(75, 40)
        Me.Button5.TabIndex = 59
        Me.Button5.Text = "Set origin to 0,0"
        Me.ToolTip1.SetToolTip(Me.Button5, "Set origin to 0,0")
        Me.Button5.UseVisualStyleBackColor = True
        ' 
        ' Button21
        ' 
        Me.Button21.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button21.Location = New System.Drawing.Point(188, 2)
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(84, 40)
        Me.Button21.TabIndex = 57
        Me.Button21.Text = "Enter New Origin as X,Y"
        Me.ToolTip1.SetToolTip(Me.Button21, "Enter origin as X Y values")
        Me.Button21.UseVisualStyleBackColor = True
        ' 
        ' Button22
        ' 
        Me.Button22.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button22.Location = New System.Drawing.Point(272, 2)
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(83, 40)
        Me.Button22.TabIndex = 45
        Me.Button22.Text = "Map Pick New Origin"
        Me.ToolTip1.SetToolTip(Me.Button22, "Pick on map to set origin")
        Me.Button22.UseVisualStyleBackColor = True
        ' 
        ' Label30
        ' 
        Me.Label30.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(192)), CInt(CByte(128)))
        Me.Label30.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label30.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label30.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.Location = New System.Drawing.Point(355, 2)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(18, 40)
        Me.Label30.TabIndex = 44
        Me.Label30.Text = "?"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Button27
        ' 
        Me.Button27.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(224)), CInt(CByte(192)))
        Me.Button27.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button27.Location = New System.Drawing.Point(2, 2)
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(42, 40)
        Me.Button27.TabIndex = 22
        Me.Button27.Text = "Close"
        Me.Button27.UseVisualStyleBackColor = False
        ' 
        ' mbar_rpa
        ' 
        Me.mbar_rpa.BackColor = System.Drawing.Color.PowderBlue
        Me.mbar_rpa.Controls.Add(Me.Label25)
        Me.mbar_rpa.Controls.Add(Me.Label27)
        Me.mbar_rpa.Controls.Add(Me.Button11)
        Me.mbar_rpa.Controls.Add(Me.Button17)
        Me.mbar_rpa.Controls.Add(Me.Label28)
        Me.mbar_rpa.Controls.Add(Me.Button18)
        Me.mbar_rpa.Location = New System.Drawing.Point(420, 151)
        Me.mbar_rpa.Name = "mbar_rpa"
        Me.mbar_rpa.Size = New System.Drawing.Size(373, 44)
        Me.mbar_rpa.TabIndex = 49
        ' 
        ' Label25
        ' 
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label25.Location = New System.Drawing.Point(158, 10)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(57, 24)
        Me.Label25.TabIndex = 55
        Me.Label25.Text = "RPA MOD"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Label27
        ' 
        Me.Label27.BackColor = System.Drawing.Color.LightYellow
        Me.Label27.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.Location = New System.Drawing.Point(246, 4)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(94, 36)
        Me.Label27.TabIndex = 54
        Me.Label27.Text = "More ..."
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Button11
        ' 
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(48, 3)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(40, 37)
        Me.Button11.TabIndex = 48
        Me.Button11.Text = "X"
        Me.ToolTip1.SetToolTip(Me.Button11, "Delete obstruction line")
        Me.Button11.UseVisualStyleBackColor = True
        ' 
        ' Button17
        ' 
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.Location = New System.Drawing.Point(95, 2)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(50, 40)
        Me.Button17.TabIndex = 45
        Me.Button17.Text = "Add Line"
        Me.ToolTip1.SetToolTip(Me.Button17, "Add obstruction line as multiple vertex")
        Me.Button17.UseVisualStyleBackColor = True
        ' 
        ' Label28
        ' 
        Me.Label28.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(192)), CInt(CByte(128)))
        Me.Label28.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label28.Location = New System.Drawing.Point(350, 10)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(18, 22)
        Me.Label28.TabIndex = 44
        Me.Label28.Text = "?"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Button18
        ' 
        Me.Button18.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(224)), CInt(CByte(192)))
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.Location = New System.Drawing.Point(2, 2)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(42, 40)
        Me.Button18.TabIndex = 22
        Me.Button18.Text = "Close"
        Me.Button18.UseVisualStyleBackColor = False
        ' 
        ' mbar_geo
        ' 
        Me.mbar_geo.BackColor = System.Drawing.Color.LavenderBlush
        Me.mbar_geo.Controls.Add(Me.Panel1)
        Me.mbar_geo.Controls.Add(Me.Button45)
        Me.mbar_geo.Controls.Add(Me.Button44)
        Me.mbar_geo.Controls.Add(Me.Button41)
        Me.mbar_geo.Controls.Add(Me.Button3)
        Me.mbar_geo.Controls.Add(Me.Button36)
        Me.mbar_geo.Controls.Add(Me.Label17)
        Me.mbar_geo.Controls.Add(Me.Label24)
        Me.mbar_geo.Controls.Add(Me.Button16)
        Me.mbar_geo.Location = New System.Drawing.Point(10, 299)
        Me.mbar_geo.Name = "mbar_geo"
        Me.mbar_geo.Padding = New System.Windows.Forms.Padding(2)
        Me.mbar_geo.Size = New System.Drawing.Size(533, 44)
        Me.mbar_geo.TabIndex = 48
        ' 
        ' Panel1
        ' 
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.Controls.Add(Me.sketch_menu_lab)
        Me.Panel1.Controls.Add(Me.sketch_menu_but2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(44, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(163, 40)
        Me.Panel1.TabIndex = 67
        ' 
        ' sketch_menu_lab
        ' 
        Me.sketch_menu_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sketch_menu_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sketch_menu_lab.Location = New System.Drawing.Point(0, 0)
        Me.sketch_menu_lab.Name = "sketch_menu_lab"
        Me.sketch_menu_lab.Size = New System.Drawing.Size(97, 40)
        Me.sketch_menu_lab.TabIndex = 63
        Me.sketch_menu_lab.Text = "sketCH"
        Me.sketch_menu_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' sketch_menu_but2
        ' 
        Me.sketch_menu_but2.BackColor = System.Drawing.Color.White
        Me.sketch_menu_but2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sketch_menu_but2.Dock = System.Windows.Forms.DockStyle.Right
        Me.sketch_menu_but2.Location = New System.Drawing.Point(97, 0)
        Me.sketch_menu_but2.Name = "sketch_menu_but2"
        Me.sketch_menu_but2.Size = New System.Drawing.Size(66, 40)
        Me.sketch_menu_but2.TabIndex = 62
        Me.sketch_menu_but2.Text = "Length"
        Me.sketch_menu_but2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Button45
        ' 
        Me.Button45.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button45.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button45.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button45.Image = Global.valviza.My.Resources.Resources.left_object1
        Me.Button45.Location = New System.Drawing.Point(207, 2)
        Me.Button45.Name = "Button45"
        Me.Button45.Size = New System.Drawing.Size(29, 40)
        Me.Button45.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.Button45, "Select previous item")
        Me.Button45.UseVisualStyleBackColor = False
        ' 
        ' Button44
        ' 
        Me.Button44.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button44.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button44.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button44.Image = Global.valviza.My.Resources.Resources.right_object
        Me.Button44.Location = New System.Drawing.Point(236, 2)
        Me.Button44.Name = "Button44"
        Me.Button44.Size = New System.Drawing.Size(29, 40)
        Me.Button44.TabIndex = 71
        Me.ToolTip1.SetToolTip(Me.Button44, "Select next item")
        Me.Button44.UseVisualStyleBackColor = False
        ' 
        ' Button41
        ' 
        Me.Button41.BackColor = System.Drawing.Color.Transparent
        Me.Button41.BackgroundImage = Global.valviza.My.Resources.Resources.add_circ1
        Me.Button41.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button41.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button41.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button41.Location = New System.Drawing.Point(265, 2)
        Me.Button41.Name = "Button41"
        Me.Button41.Size = New System.Drawing.Size(55, 40)
        Me.Button41.TabIndex = 73
        Me.Button41.Text = "Circle"
        Me.Button41.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button41, "Add Circle")
        Me.Button41.UseVisualStyleBackColor = False
        ' 
        ' Button3
        ' 
        Me.Button3.BackColor = System.Drawing.Color.Transparent
        Me.Button3.BackgroundImage = Global.valviza.My.Resources.Resources.add_box
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button3.Location = New System.Drawing.Point(320, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(55, 40)
        Me.Button3.TabIndex = 74
        Me.Button3.Text = "Box"
        Me.Button3.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button3, "Add Rectangle")
        Me.Button3.UseVisualStyleBackColor = False
        ' 
        ' Button36
        ' 
        Me.Button36.BackColor = System.Drawing.Color.Gray
        Me.Button36.BackgroundImage = Global.valviza.My.Resources.Resources.add_line3
        Me.Button36.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.Button36.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button36.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button36.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button36.Location = New System.Drawing.Point(375, 2)
        Me.Button36.Name = "Button36"
        Me.Button36.Size = New System.Drawing.Size(55, 40)
        Me.Button36.TabIndex = 72
        Me.Button36.Text = "Line"
        Me.Button36.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button36, "Add Line")
        Me.Button36.UseVisualStyleBackColor = False
        ' 
        ' Label17
        ' 
        Me.Label17.BackColor = System.Drawing.Color.LightYellow
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(430, 2)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(83, 40)
        Me.Label17.TabIndex = 54
        Me.Label17.Text = "More ..."
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Label24
        ' 
        Me.Label24.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(192)), CInt(CByte(128)))
        Me.Label24.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label24.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.Location = New System.Drawing.Point(513, 2)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(18, 40)
        Me.Label24.TabIndex = 44
        Me.Label24.Text = "?"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Button16
        ' 
        Me.Button16.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(224)), CInt(CByte(192)))
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.Location = New System.Drawing.Point(2, 2)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(42, 40)
        Me.Button16.TabIndex = 22
        Me.Button16.Text = "Close"
        Me.Button16.UseVisualStyleBackColor = False
        ' 
        ' mbar_dxf
        ' 
        Me.mbar_dxf.BackColor = System.Drawing.Color.LavenderBlush
        Me.mbar_dxf.Controls.Add(Me.Label5)
        Me.mbar_dxf.Controls.Add(Me.Label19)
        Me.mbar_dxf.Controls.Add(Me.find_next_but)
        Me.mbar_dxf.Controls.Add(Me.Label20)
        Me.mbar_dxf.Controls.Add(Me.Label21)
        Me.mbar_dxf.Controls.Add(Me.Button12)
        Me.mbar_dxf.Location = New System.Drawing.Point(432, 100)
        Me.mbar_dxf.Name = "mbar_dxf"
        Me.mbar_dxf.Padding = New System.Windows.Forms.Padding(3)
        Me.mbar_dxf.Size = New System.Drawing.Size(377, 44)
        Me.mbar_dxf.TabIndex = 47
        ' 
        ' Label5
        ' 
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(255)), CInt(CByte(192)))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Location = New System.Drawing.Point(205, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(44, 36)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "View Snap"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label5, "Pick and View Snap Point")
        ' 
        ' Label19
        ' 
        Me.Label19.BackColor = System.Drawing.Color.LightYellow
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(257, 3)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(99, 38)
        Me.Label19.TabIndex = 53
        Me.Label19.Text = "Functions..."
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' find_next_but
        ' 
        Me.find_next_but.BackColor = System.Drawing.Color.White
        Me.find_next_but.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.find_next_but.Location = New System.Drawing.Point(140, 4)
        Me.find_next_but.Name = "find_next_but"
        Me.find_next_but.Size = New System.Drawing.Size(58, 36)
        Me.find_next_but.TabIndex = 45
        Me.find_next_but.Text = "Find Next"
        Me.find_next_but.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.find_next_but, "Find Next Map Item")
        ' 
        ' Label20
        ' 
        Me.Label20.BackColor = System.Drawing.Color.White
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Location = New System.Drawing.Point(53, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(81, 36)
        Me.Label20.TabIndex = 32
        Me.Label20.Text = "Find Map Text"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.Label20, "Search For Map Text")
        ' 
        ' Label21
        ' 
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(192)), CInt(CByte(128)))
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(356, 3)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(18, 38)
        Me.Label21.TabIndex = 44
        Me.Label21.Text = "?"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Button12
        ' 
        Me.Button12.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(224)), CInt(CByte(192)))
        Me.Button12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(3, 3)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(42, 38)
        Me.Button12.TabIndex = 22
        Me.Button12.Text = "Close"
        Me.Button12.UseVisualStyleBackColor = False
        ' 
        ' map_info_lab_Q
        ' 
        Me.map_info_lab_Q.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(192)), CInt(CByte(128)))
        Me.map_info_lab_Q.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.map_info_lab_Q.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.map_info_lab_Q.Location = New System.Drawing.Point(523, 249)
        Me.map_info_lab_Q.Name = "map_info_lab_Q"
        Me.map_info_lab_Q.Size = New System.Drawing.Size(31, 40)
        Me.map_info_lab_Q.TabIndex = 46
        Me.map_info_lab_Q.Text = "?"
        Me.map_info_lab_Q.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        ' 
        ' mbar_photo
        ' 
        Me.mbar_photo.BackColor = System.Drawing.Color.FromArgb(CInt(CByte(255)), CInt(CByte(192)), CInt(CByte(255)))
        Me.mbar_photo.Controls.Add(Me.ph_cam_but)
        Me.mbar_photo.Controls.Add(Me.Button39)
        Me.mbar_photo.Controls.Add(Me.Button38)
        Me.mbar_photo.Controls.Add(Me.ph_plot_but)
        Me.mbar_photo.Controls.Add(Me.ph_rot_but)
        Me.mbar_photo.Controls.Add(Me.ph_del_but)
        Me.mbar_photo.Controls.Add(Me.pc_lab)
        Me.mbar_photo.Controls.Add(Me.Button28)
        Me.mbar_photo.Controls.Add(Me.Button40)
        Me.mbar_photo.Controls.Add(Me.Button32)
        Me.mbar_photo.Controls.Add(Me.Label18)
        Me.mbar_photo.Controls.Add(Me.Button30)
        Me.mbar_photo.Location = New System.Drawing.Point(10, 249)
        Me.mbar_photo.Name = "mbar_photo"
        Me.mbar_photo.Padding = New System.Windows.Forms.Padding(2)
        Me.mbar_photo.Size = New System.Drawing.Size(477, 44)
        Me.mbar_photo.TabIndex = 34
        ' 
        ' ph_cam_but
        ' 
        Me.ph_cam_but.BackColor = System.Drawing.Color.White
        Me.ph_cam_but.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ph_cam_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ph_cam_but.Image = Global.valviza.My.Resources.Resources.photo_menu
        Me.ph_cam_but.Location = New System.Drawing.Point(126, 2)
        Me.ph_cam_but.Name = "ph_cam_but"
        Me.ph_cam_but.Size = New System.Drawing.Size(57, 40)
        Me.ph_cam_but.TabIndex = 70
        Me.ToolTip1.SetToolTip(Me.ph_cam_but, "Select Photo")
        Me.ph_cam_but.UseVisualStyleBackColor = False
        ' 
        ' Button39
        ' 
        Me.Button39.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button39.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button39.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button39.Image = Global.valviza.My.Resources.Resources.right_object
        Me.Button39.Location = New System.Drawing.Point(183, 2)
        Me.Button39.Name = "Button39"
        Me.Button39.Size = New System.Drawing.Size(35, 40)
        Me.Button39.TabIndex = 67
        Me.ToolTip1.SetToolTip(Me.Button39, "Select next item")
        Me.Button39.UseVisualStyleBackColor = False
        ' 
        ' Button38
        ' 
        Me.Button38.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button38.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button38.Font = New System.Drawing.Font("Microsoft Sans Serif", 12F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button38.Image = Global.valviza.My.Resources.Resources.left_object1
        Me.Button38.Location = New System.Drawing.Point(91, 2)
        Me.Button38.Name = "Button38"
        Me.Button38.Size = New System.Drawing.Size(35, 40)
        Me.Button38.TabIndex = 66
        Me.ToolTip1.SetToolTip(Me.Button38, "Select previous item")
        Me.Button38.UseVisualStyleBackColor = False
        ' 
        ' ph_plot_but
        ' 
        Me.ph_plot_but.BackColor = System.Drawing.Color.White
        Me.ph_plot_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.ph_plot_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ph_plot_but.Image = Global.valviza.My.Resources.Resources.photo_pick
        Me.ph_plot_but.Location = New System.Drawing.Point(218, 2)
        Me.ph_plot_but.Name = "ph_plot_but"
        Me.ph_plot_but.Size = New System.Drawing.Size(40, 40)
        Me.ph_plot_but.TabIndex = 60
        Me.ToolTip1.SetToolTip(Me.ph_plot_but, "Pick location for the selected PhotoHolder" & vbCrLf)
        Me.ph_plot_but.UseVisualStyleBackColor = False
        ' 
        ' ph_rot_but
        ' 
        Me.ph_rot_but.BackColor = System.Drawing.Color.White
        Me.ph_rot_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.ph_rot_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ph_rot_but.Image = Global.valviza.My.Resources.Resources.photo_rot
        Me.ph_rot_but.Location = New System.Drawing.Point(258, 2)
        Me.ph_rot_but.Name = "ph_rot_but"
        Me.ph_rot_but.Size = New System.Drawing.Size(39, 40)
        Me.ph_rot_but.TabIndex = 62
        Me.ToolTip1.SetToolTip(Me.ph_rot_but, "Rotate the PhotoHolder")
        Me.ph_rot_but.UseVisualStyleBackColor = False
        ' 
        ' ph_del_but
        ' 
        Me.ph_del_but.BackColor = System.Drawing.Color.LightSalmon
        Me.ph_del_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.ph_del_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ph_del_but.Location = New System.Drawing.Point(297, 2)
        Me.ph_del_but.Name = "ph_del_but"
        Me.ph_del_but.Size = New System.Drawing.Size(45, 40)
        Me.ph_del_but.TabIndex = 69
        Me.ph_del_but.Text = "X"
        Me.ToolTip1.SetToolTip(Me.ph_del_but, "Delete PhotoHolder")
        Me.ph_del_but.UseVisualStyleBackColor = False
        ' 
        ' pc_lab
        ' 
        Me.pc_lab.BackColor = System.Drawing.Color.Black
        Me.pc_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pc_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.pc_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pc_lab.ForeColor = System.Drawing.Color.DarkGray
        Me.pc_lab.Location = New System.Drawing.Point(342, 2)
        Me.pc_lab.Name = "pc_lab"
        Me.pc_lab.Size = New System.Drawing.Size(43, 40)
        Me.pc_lab.TabIndex = 71
        Me.pc_lab.Text = "Colour"
        Me.pc_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.pc_lab, "Set Colour")
        ' 
        ' Button28
        ' 
        Me.Button28.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button28.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button28.Location = New System.Drawing.Point(385, 2)
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(36, 40)
        Me.Button28.TabIndex = 64
        Me.Button28.Text = "-"
        Me.ToolTip1.SetToolTip(Me.Button28, "Reduce Photo Preview Size")
        Me.Button28.UseVisualStyleBackColor = True
        ' 
        ' Button40
        ' 
        Me.Button40.BackColor = System.Drawing.Color.White
        Me.Button40.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button40.Image = Global.valviza.My.Resources.Resources.ph_menu
        Me.Button40.Location = New System.Drawing.Point(44, 2)
        Me.Button40.Name = "Button40"
        Me.Button40.Size = New System.Drawing.Size(47, 40)
        Me.Button40.TabIndex = 68
        Me.ToolTip1.SetToolTip(Me.Button40, "Add a new PhotoHolder on Map")
        Me.Button40.UseVisualStyleBackColor = False
        ' 
        ' Button32
        ' 
        Me.Button32.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button32.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25F, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button32.Location = New System.Drawing.Point(421, 2)
        Me.Button32.Name = "Button32"
        Me.Button32.Size = New System.Drawing.Size(36, 40)
        Me.Button32.TabIndex = 65
        Me.Button32.Text = "+"
    End Sub
End Class
