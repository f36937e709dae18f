Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.ToolTip1.SetToolTip(Me.tbox_but, "Settings")
        Me.tbox_but.UseVisualStyleBackColor = False
        Me.mbox_but.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mbox_but.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.mbox_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.mbox_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.2!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mbox_but.ForeColor = System.Drawing.Color.DimGray
        Me.mbox_but.Image = My.Resources.Resources.map_setts
        Me.mbox_but.Location = New System.Drawing.Point(804, 2)
        Me.mbox_but.Name = "mbox_but"
        Me.mbox_but.Size = New System.Drawing.Size(55, 55)
        Me.mbox_but.TabIndex = 20
        Me.mbox_but.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.mbox_but, "Map settings")
        Me.mbox_but.UseVisualStyleBackColor = False
        '
        'main_pana
        '
        Me.main_pana.BackColor = System.Drawing.Color.SpringGreen
        Me.main_pana.Controls.Add(Me.main_3_pana)
        Me.main_pana.Controls.Add(Me.mp2_split)
        Me.main_pana.Controls.Add(Me.main_2_pana)
        Me.main_pana.Controls.Add(Me.mp1_split)
        Me.main_pana.Controls.Add(Me.main_1_pana)
        Me.main_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.main_pana.Location = New System.Drawing.Point(0, 62)
        Me.main_pana.Name = "main_pana"
        Me.main_pana.Size = New System.Drawing.Size(1569, 582)
        Me.main_pana.TabIndex = 18
        Me.main_pana.Visible = False
        '
        'mp2_split
        '
        Me.mp2_split.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.mp2_split.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.mp2_split.Location = New System.Drawing.Point(639, 0)
        Me.mp2_split.Name = "mp2_split"
        Me.mp2_split.Size = New System.Drawing.Size(13, 582)
        Me.mp2_split.TabIndex = 17
        Me.mp2_split.TabStop = False
        '
        'mp1_split
        '
        Me.mp1_split.BackColor = System.Drawing.Color.DarkSeaGreen
        Me.mp1_split.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.mp1_split.Location = New System.Drawing.Point(166, 0)
        Me.mp1_split.Name = "mp1_split"
        Me.mp1_split.Size = New System.Drawing.Size(13, 582)
        Me.mp1_split.TabIndex = 16
        Me.mp1_split.TabStop = False
        '
        'status_path_lab
        '
        Me.status_path_lab.AutoEllipsis = True
        Me.status_path_lab.BackColor = System.Drawing.Color.Lavender
        Me.status_path_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.status_path_lab.Location = New System.Drawing.Point(83, 0)
        Me.status_path_lab.Name = "status_path_lab"
        Me.status_path_lab.Size = New System.Drawing.Size(1031, 24)
        Me.status_path_lab.TabIndex = 0
        Me.status_path_lab.Text = "Label5"
        Me.status_path_lab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip1.SetToolTip(Me.status_path_lab, "Path name")
        '
        'batt_lab
        '
        Me.batt_lab.BackColor = System.Drawing.Color.PaleGreen
        Me.batt_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.batt_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.batt_lab.Location = New System.Drawing.Point(1507, 0)
        Me.batt_lab.Name = "batt_lab"
        Me.batt_lab.Size = New System.Drawing.Size(62, 24)
        Me.batt_lab.TabIndex = 3
        Me.batt_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.batt_lab, "Battery Power remaining")
        '
        'status_total_lab
        '
        Me.status_total_lab.BackColor = System.Drawing.Color.GhostWhite
        Me.status_total_lab.Dock = System.Windows.Forms.DockStyle.Left
        Me.status_total_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.status_total_lab.Location = New System.Drawing.Point(0, 0)
        Me.status_total_lab.Name = "status_total_lab"
        Me.status_total_lab.Size = New System.Drawing.Size(83, 24)
        Me.status_total_lab.TabIndex = 1
        Me.status_total_lab.Text = "Label5"
        Me.status_total_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.status_total_lab, "Total Rows and Selected Row")
        '
        'snapmodeE_lab
        '
        Me.snapmodeE_lab.AutoEllipsis = True
        Me.snapmodeE_lab.BackColor = System.Drawing.Color.White
        Me.snapmodeE_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.snapmodeE_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.snapmodeE_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.snapmodeE_lab.Location = New System.Drawing.Point(1367, 0)
        Me.snapmodeE_lab.Name = "snapmodeE_lab"
        Me.snapmodeE_lab.Size = New System.Drawing.Size(70, 24)
        Me.snapmodeE_lab.TabIndex = 6
        Me.snapmodeE_lab.Text = "End Snap"
        Me.snapmodeE_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.snapmodeE_lab, "Show Line end snap points")
        '
        'snapmodeC_lab
        '
        Me.snapmodeC_lab.AutoEllipsis = True
        Me.snapmodeC_lab.BackColor = System.Drawing.Color.White
        Me.snapmodeC_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.snapmodeC_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.snapmodeC_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.snapmodeC_lab.Location = New System.Drawing.Point(1437, 0)
        Me.snapmodeC_lab.Name = "snapmodeC_lab"
        Me.snapmodeC_lab.Size = New System.Drawing.Size(70, 24)
        Me.snapmodeC_lab.TabIndex = 4
        Me.snapmodeC_lab.Text = "Cent Snap"
        Me.snapmodeC_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.snapmodeC_lab, "Show circle, object, point snap points")
        '
        'grid_lab
        '
        Me.grid_lab.AutoEllipsis = True
        Me.grid_lab.BackColor = System.Drawing.Color.White
        Me.grid_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.grid_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.grid_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grid_lab.Location = New System.Drawing.Point(1319, 0)
        Me.grid_lab.Name = "grid_lab"
        Me.grid_lab.Size = New System.Drawing.Size(48, 24)
        Me.grid_lab.TabIndex = 7
        Me.grid_lab.Text = "Grid"
        Me.grid_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.grid_lab, "Switch Grid On/Off")
        '
        'readout_lab
        '
        Me.readout_lab.AutoEllipsis = True
        Me.readout_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.readout_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.readout_lab.Dock = System.Windows.Forms.DockStyle.Right
        Me.readout_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.readout_lab.Location = New System.Drawing.Point(1114, 0)
        Me.readout_lab.Margin = New System.Windows.Forms.Padding(0)
        Me.readout_lab.Name = "readout_lab"
        Me.readout_lab.Size = New System.Drawing.Size(205, 24)
        Me.readout_lab.TabIndex = 8
        Me.readout_lab.Text = "readout"
        Me.readout_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip1.SetToolTip(Me.readout_lab, "Switch Grid On/Off")
        '
        'cms_map
        '
        Me.cms_map.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_map.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_map.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HideShowMenuSideBarToolStripMenuItem, Me.ToolStripSeparator26, Me.map_cms_gps_menu, Me.ToolStripSeparator54, Me.UserCirclesMenuToolStripMenuItem, Me.ToolStripSeparator53, Me.ImageMenuToolStripMenuItem, Me.ToolStripSeparator50, Me.PhotoMenuToolStripMenuItem, Me.map_cms_ena_divider, Me.GeometryMenuToolStripMenuItem, Me.ToolStripSeparator51, Me.GridMenuToolStripMenuItem, Me.ToolStripSeparator81, Me.ZoomToolStripMenuItem, Me.ToolStripSeparator35, Me.MeasureToolStripMenuItem, Me.ToolStripSeparator7, Me.map_list_mag_cms, Me.ToolStripSeparator3, Me.ObjectToolStripMenuItem, Me.ToolStripSeparator4, Me.map_list_over_cms, Me.ToolStripSeparator21, Me.map_list_dxf, Me.ToolStripSeparator82, Me.repozzy_cms, Me.adv_but_mm_cms})
        Me.cms_map.Name = "cms_list"
        Me.cms_map.Size = New System.Drawing.Size(297, 472)
        '
        'HideShowMenuSideBarToolStripMenuItem
        '
        Me.HideShowMenuSideBarToolStripMenuItem.Image = My.Resources.Resources.aa
        Me.HideShowMenuSideBarToolStripMenuItem.Name = "HideShowMenuSideBarToolStripMenuItem"
        Me.HideShowMenuSideBarToolStripMenuItem.Size = New System.Drawing.Size(296, 26)
        Me.HideShowMenuSideBarToolStripMenuItem.Text = "Annotation Menu"
        '
        'ToolStripSeparator26
        '
        Me.ToolStripSeparator26.Name = "ToolStripSeparator26"
        Me.ToolStripSeparator26.Size = New System.Drawing.Size(293, 6)
        '
        'map_cms_gps_menu
        '
        Me.map_cms_gps_menu.Image = CType(resources.GetObject("map_cms_gps_menu.Image"), System.Drawing.Image)
        Me.map_cms_gps_menu.ImageTransparentColor = System.Drawing.Color.White
        Me.map_cms_gps_menu.Name = "map_cms_gps_menu"
        Me.map_cms_gps_menu.Size = New System.Drawing.Size(296, 26)
        Me.map_cms_gps_menu.Text = "GPS Menu"
        '
        'ToolStripSeparator54
        '
        Me.ToolStripSeparator54.Name = "ToolStripSeparator54"
        Me.ToolStripSeparator54.Size = New System.Drawing.Size(293, 6)
        '
        'UserCirclesMenuToolStripMenuItem
        '
        Me.UserCirclesMenuToolStripMenuItem.Image = My.Resources.Resources.circs_menu
        Me.UserCirclesMenuToolStripMenuItem.ImageTransparentColor = System.Drawing.Color.White
        Me.UserCirclesMenuToolStripMenuItem.Name = "UserCirclesMenuToolStripMenuItem"
        Me.UserCirclesMenuToolStripMenuItem.Size = New System.Drawing.Size(296, 26)
        Me.UserCirclesMenuToolStripMenuItem.Text = "User Circles Menu"
        '
        'ToolStripSeparator53
        '
        Me.ToolStripSeparator53.Name = "ToolStripSeparator53"
        Me.ToolStripSeparator53.Size = New System.Drawing.Size(293, 6)
        '
        'ImageMenuToolStripMenuItem
        '
        Me.ImageMenuToolStripMenuItem.Image = My.Resources.Resources.map_menu
        Me.ImageMenuToolStripMenuItem.Name = "ImageMenuToolStripMenuItem"
        Me.ImageMenuToolStripMenuItem.Size = New System.Drawing.Size(296, 26)
        Me.ImageMenuToolStripMenuItem.Text = "Map Image Menu"
        '
        'ToolStripSeparator50
        '
        Me.ToolStripSeparator50.Name = "ToolStripSeparator50"
        Me.ToolStripSeparator50.Size = New System.Drawing.Size(293, 6)
        '
        'PhotoMenuToolStripMenuItem
        '
        Me.PhotoMenuToolStripMenuItem.Image = My.Resources.Resources.photo_menu
        Me.PhotoMenuToolStripMenuItem.Name = "PhotoMenuToolStripMenuItem"
        Me.PhotoMenuToolStripMenuItem.Size = New System.Drawing.Size(296, 26)
        Me.PhotoMenuToolStripMenuItem.Text = "Photo Placeholder Menu"
        '
        'map_cms_ena_divider
        '
        Me.map_cms_ena_divider.Name = "map_cms_ena_divider"
        Me.map_cms_ena_divider.Size = New System.Drawing.Size(293, 6)
        '
        'GeometryMenuToolStripMenuItem
        '
        Me.GeometryMenuToolStripMenuItem.Image = My.Resources.Resources.sketch_menu
        Me.GeometryMenuToolStripMenuItem.Name = "GeometryMenuToolStripMenuItem"
        Me.GeometryMenuToolStripMenuItem.Size = New System.Drawing.Size(296, 26)
        Me.GeometryMenuToolStripMenuItem.Text = "Sketch Line Menu"
        '
        'ToolStripSeparator51
        '
        Me.ToolStripSeparator51.Name = "ToolStripSeparator51"
        Me.ToolStripSeparator51.Size = New System.Drawing.Size(293, 6)
        '
        'GridMenuToolStripMenuItem
        '
        Me.GridMenuToolStripMenuItem.Image = My.Resources.Resources.grid_x21
        Me.GridMenuToolStripMenuItem.Name = "GridMenuToolStripMenuItem"
        Me.GridMenuToolStripMenuItem.Size = New System.Drawing.Size(296, 26)
        Me.GridMenuToolStripMenuItem.Text = "Grid Menu"
        '
        'ToolStripSeparator81
        '
        Me.ToolStripSeparator81.Name = "ToolStripSeparator81"
        Me.ToolStripSeparator81.Size = New System.Drawing.Size(293, 6)
        '
        'ZoomToolStripMenuItem
        '
        Me.ZoomToolStripMenuItem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ZoomToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PickAndZoomToolStripMenuItem1, Me.ZoomAllToolStripMenuItem, Me.map_list_zoomobj_cms, Me.map_list_zoommap_cms})
        Me.ZoomToolStripMenuItem.Image = My.Resources.Resources.new_zoom_obj2
        Me.ZoomToolStripMenuItem.Name = "ZoomToolStripMenuItem"
        Me.ZoomToolStripMenuItem.Size = New System.Drawing.Size(296, 26)
        Me.ZoomToolStripMenuItem.Text = "Zoom"
        '
        'PickAndZoomToolStripMenuItem1
        '
        Me.PickAndZoomToolStripMenuItem1.Name = "PickAndZoomToolStripMenuItem1"
        Me.PickAndZoomToolStripMenuItem1.Size = New System.Drawing.Size(177, 24)
        Me.PickAndZoomToolStripMenuItem1.Text = "Pick and Zoom"
        '
        'ZoomAllToolStripMenuItem
        '
        Me.ZoomAllToolStripMenuItem.Name = "ZoomAllToolStripMenuItem"
        Me.ZoomAllToolStripMenuItem.Size = New System.Drawing.Size(177, 24)
        Me.ZoomAllToolStripMenuItem.Text = "Zoom All"
        '
        'map_list_zoomobj_cms
        '
        Me.map_list_zoomobj_cms.Name = "map_list_zoomobj_cms"
        Me.map_list_zoomobj_cms.Size = New System.Drawing.Size(177, 24)
        Me.map_list_zoomobj_cms.Text = "Zoom Objects"
        '
        'map_list_zoommap_cms
        '
        Me.map_list_zoommap_cms.Name = "map_list_zoommap_cms"
        Me.map_list_zoommap_cms.Size = New System.Drawing.Size(177, 24)
        Me.map_list_zoommap_cms.Text = "Zoom Map"
        '
        'ToolStripSeparator35
        '
        Me.ToolStripSeparator35.Name = "ToolStripSeparator35"
        Me.ToolStripSeparator35.Size = New System.Drawing.Size(293, 6)
        '
        'MeasureToolStripMenuItem
        '
        Me.MeasureToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.map_list_measure, Me.map_list_angle})
        Me.MeasureToolStripMenuItem.Image = My.Resources.Resources.dis_menu
        Me.MeasureToolStripMenuItem.Name = "MeasureToolStripMenuItem"
        Me.MeasureToolStripMenuItem.Size = New System.Drawing.Size(296, 26)
        Me.MeasureToolStripMenuItem.Text = "Measure"
        '
        'map_list_measure
        '
        Me.map_list_measure.Image = My.Resources.Resources.dis_menu
        Me.map_list_measure.Name = "map_list_measure"
        Me.map_list_measure.Size = New System.Drawing.Size(254, 26)
        Me.map_list_measure.Text = "Measure between 2 Points"
        '
        'map_list_angle
        '
        Me.map_list_angle.Image = My.Resources.Resources.ang_menu
        Me.map_list_angle.Name = "map_list_angle"
        Me.map_list_angle.Size = New System.Drawing.Size(254, 26)
        Me.map_list_angle.Text = "Measure Angle"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(293, 6)
        '
        'map_list_mag_cms
        '
        Me.map_list_mag_cms.Image = My.Resources.Resources.mag_menu
        Me.map_list_mag_cms.Name = "map_list_mag_cms"
        Me.map_list_mag_cms.Size = New System.Drawing.Size(296, 26)
        Me.map_list_mag_cms.Text = "Magnifier"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(293, 6)
        '
        'ObjectToolStripMenuItem
        '
        Me.ObjectToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.map_list_delete_cms, Me.map_list_deleteall_cms, Me.ToolStripSeparator73, Me.map_list_repozSOBJ_cms, Me.map_list_repozobj2_cms, Me.ToolStripSeparator75, Me.ToolStripMenuItem17, Me.ToolStripSeparator89, Me.explode_cms})
        Me.ObjectToolStripMenuItem.Image = My.Resources.Resources.new_pick_obj2
        Me.ObjectToolStripMenuItem.Name = "ObjectToolStripMenuItem"
        Me.ObjectToolStripMenuItem.Size = New System.Drawing.Size(296, 26)
        Me.ObjectToolStripMenuItem.Text = "Object"
        '
        'map_list_delete_cms
        '
        Me.map_list_delete_cms.Image = My.Resources.Resources.del_menu
        Me.map_list_delete_cms.Name = "map_list_delete_cms"
        Me.map_list_delete_cms.Size = New System.Drawing.Size(375, 26)
        Me.map_list_delete_cms.Text = "Delete Object"
        '
        'map_list_deleteall_cms
        '
        Me.map_list_deleteall_cms.Name = "map_list_deleteall_cms"
        Me.map_list_deleteall_cms.Size = New System.Drawing.Size(375, 26)
        Me.map_list_deleteall_cms.Text = "Delete All Objects"
        '
        'ToolStripSeparator73
        '
        Me.ToolStripSeparator73.Name = "ToolStripSeparator73"
        Me.ToolStripSeparator73.Size = New System.Drawing.Size(372, 6)
        '
        'map_list_repozSOBJ_cms
        '
        Me.map_list_repozSOBJ_cms.Name = "map_list_repozSOBJ_cms"
        Me.map_list_repozSOBJ_cms.Size = New System.Drawing.Size(375, 26)
        Me.map_list_repozSOBJ_cms.Text = "Reposition Selected Object"
        '
        'map_list_repozobj2_cms
        '
        Me.map_list_repozobj2_cms.Name = "map_list_repozobj2_cms"
        Me.map_list_repozobj2_cms.Size = New System.Drawing.Size(375, 26)
        Me.map_list_repozobj2_cms.Text = "Reposition All Objects"
        '
        'ToolStripSeparator75
        '
        Me.ToolStripSeparator75.Name = "ToolStripSeparator75"
        Me.ToolStripSeparator75.Size = New System.Drawing.Size(372, 6)
        '
        'ToolStripMenuItem17
        '
        Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
        Me.ToolStripMenuItem17.Size = New System.Drawing.Size(375, 26)
        Me.ToolStripMenuItem17.Text = "Plot Multiple Objects between Vertices"
        '
        'ToolStripSeparator89
        '
        Me.ToolStripSeparator89.Name = "ToolStripSeparator89"
        Me.ToolStripSeparator89.Size = New System.Drawing.Size(372, 6)
        '
        'explode_cms
        '
        Me.explode_cms.Name = "explode_cms"
        Me.explode_cms.Size = New System.Drawing.Size(375, 26)
        Me.explode_cms.Text = "Convert Multiple Objects into Single Objects"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(293, 6)
        '
        'map_list_over_cms
        '
        Me.map_list_over_cms.Image = My.Resources.Resources.ovr
        Me.map_list_over_cms.Name = "map_list_over_cms"
        Me.map_list_over_cms.Size = New System.Drawing.Size(296, 26)
        Me.map_list_over_cms.Text = "Distance Overlay"
        '
        'ToolStripSeparator21
        '
        Me.ToolStripSeparator21.Name = "ToolStripSeparator21"
        Me.ToolStripSeparator21.Size = New System.Drawing.Size(293, 6)
        '
        'map_list_dxf
        '
        Me.map_list_dxf.Image = My.Resources.Resources.mapa4
        Me.map_list_dxf.Name = "map_list_dxf"
        Me.map_list_dxf.Size = New System.Drawing.Size(296, 26)
        Me.map_list_dxf.Text = "Map Function Menu"
        '
        'ToolStripSeparator82
        '
        Me.ToolStripSeparator82.Name = "ToolStripSeparator82"
        Me.ToolStripSeparator82.Size = New System.Drawing.Size(293, 6)
        '
        'repozzy_cms
        '
        Me.repozzy_cms.Image = My.Resources.Resources.move1
        Me.repozzy_cms.Name = "repozzy_cms"
        Me.repozzy_cms.Size = New System.Drawing.Size(296, 26)
        Me.repozzy_cms.Text = "Reposition Objects, Map etc"
        '
        'adv_but_mm_cms
        '
        Me.adv_but_mm_cms.Name = "adv_but_mm_cms"
        Me.adv_but_mm_cms.Size = New System.Drawing.Size(296, 26)
        Me.adv_but_mm_cms.Text = "Show Advanced Function Button"
        '
        'fbd
        '
        Me.fbd.RootFolder = System.Environment.SpecialFolder.Personal
        '
        'status_main_pana
        '
        Me.status_main_pana.BackColor = System.Drawing.Color.PaleGreen
        Me.status_main_pana.Controls.Add(Me.status_path_lab)
        Me.status_main_pana.Controls.Add(Me.readout_lab)
        Me.status_main_pana.Controls.Add(Me.grid_lab)
        Me.status_main_pana.Controls.Add(Me.snapmodeE_lab)
        Me.status_main_pana.Controls.Add(Me.snapmodeC_lab)
        Me.status_main_pana.Controls.Add(Me.batt_lab)
        Me.status_main_pana.Controls.Add(Me.status_total_lab)
        Me.status_main_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.status_main_pana.Location = New System.Drawing.Point(0, 644)
        Me.status_main_pana.Name = "status_main_pana"
        Me.status_main_pana.Size = New System.Drawing.Size(1569, 24)
        Me.status_main_pana.TabIndex = 19
        '
        'cms_edit
        '
        Me.cms_edit.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_edit.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_edit.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.edit_scr_copy_cms, Me.ToolStripSeparator20, Me.edit_scr_paste_cms, Me.ToolStripSeparator13, Me.edit_scr_delete_cms, Me.ToolStripSeparator14, Me.edit_scr_error_cms})
        Me.cms_edit.Name = "cms_list"
        Me.cms_edit.Size = New System.Drawing.Size(322, 142)
        '
        'edit_scr_copy_cms
        '
        Me.edit_scr_copy_cms.Image = My.Resources.Resources.copy_new
        Me.edit_scr_copy_cms.Name = "edit_scr_copy_cms"
        Me.edit_scr_copy_cms.Size = New System.Drawing.Size(321, 30)
        Me.edit_scr_copy_cms.Text = "Copy"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(318, 6)
        '
        'edit_scr_paste_cms
        '
        Me.edit_scr_paste_cms.Image = My.Resources.Resources.paste_new
        Me.edit_scr_paste_cms.Name = "edit_scr_paste_cms"
        Me.edit_scr_paste_cms.Size = New System.Drawing.Size(321, 30)
        Me.edit_scr_paste_cms.Text = "Paste"
        '
        'ToolStripSeparator13
        '
        Me.ToolStripSeparator13.Name = "ToolStripSeparator13"
        Me.ToolStripSeparator13.Size = New System.Drawing.Size(318, 6)
        '
        'edit_scr_delete_cms
        '
        Me.edit_scr_delete_cms.Image = My.Resources.Resources.del_menu
        Me.edit_scr_delete_cms.Name = "edit_scr_delete_cms"
        Me.edit_scr_delete_cms.Size = New System.Drawing.Size(321, 30)
        Me.edit_scr_delete_cms.Text = "Delete Entry From Database"
        '
        'ToolStripSeparator14
        '
        Me.ToolStripSeparator14.Name = "ToolStripSeparator14"
        Me.ToolStripSeparator14.Size = New System.Drawing.Size(318, 6)
        '
        'edit_scr_error_cms
        '
        Me.edit_scr_error_cms.Name = "edit_scr_error_cms"
        Me.edit_scr_error_cms.Size = New System.Drawing.Size(321, 30)
        Me.edit_scr_error_cms.Text = "Error Status"
        '
        'cms_clm_list
        '
        Me.cms_clm_list.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_clm_list.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_clm_list.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EDITFIELDToolStripMenuItem, Me.ToolStripSeparator91, Me.cms_clm_list_sct, Me.cms_clm_list_sct2, Me.ToolStripSeparator12, Me.cms_clm_list_ecc, Me.ToolStripSeparator18, Me.RenumberSortToolStripMenuItem, Me.ToolStripSeparator61, Me.CopyColumnToColumnsToolStripMenuItem, Me.ExchangeColumnDataToolStripMenuItem, Me.MergeDataFrom2ColumnsToolStripMenuItem, Me.ToolStripSeparator34, Me.cms_clm_list_efnft, Me.ExtractFirstNumberFromTextToolStripMenuItem, Me.ExtractTextToolStripMenuItem, Me.ToolStripSeparator28, Me.cms_clm_list_mo, Me.cms_clm_list_tf, Me.ToolStripSeparator15, Me.cms_clm_list_frt, Me.ToolStripSeparator16, Me.MarkToolStripMenuItem1, Me.ToolStripSeparator41, Me.RemoveMandatoryErrorCheckToolStripMenuItem, Me.ToolStripSeparator56, Me.GetFieldColumnTotalToolStripMenuItem, Me.ToolStripSeparator66, Me.DisableMandatoryErrorOnAllColumnsWithNoDataToolStripMenuItem})
        Me.cms_clm_list.Name = "cms_list"
        Me.cms_clm_list.Size = New System.Drawing.Size(480, 560)
        '
        'EDITFIELDToolStripMenuItem
        '
        Me.EDITFIELDToolStripMenuItem.BackColor = System.Drawing.Color.LightYellow
        Me.EDITFIELDToolStripMenuItem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.EDITFIELDToolStripMenuItem.Image = My.Resources.Resources.edit_f
        Me.EDITFIELDToolStripMenuItem.Name = "EDITFIELDToolStripMenuItem"
        Me.EDITFIELDToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.EDITFIELDToolStripMenuItem.Text = "EDIT FIELD"
        '
        'ToolStripSeparator91
        '
        Me.ToolStripSeparator91.Name = "ToolStripSeparator91"
        Me.ToolStripSeparator91.Size = New System.Drawing.Size(476, 6)
        '
        'cms_clm_list_sct
        '
        Me.cms_clm_list_sct.Image = My.Resources.Resources.set_clm
        Me.cms_clm_list_sct.Name = "cms_clm_list_sct"
        Me.cms_clm_list_sct.Size = New System.Drawing.Size(479, 26)
        Me.cms_clm_list_sct.Text = "Set Column Text"
        '
        'cms_clm_list_sct2
        '
        Me.cms_clm_list_sct2.Name = "cms_clm_list_sct2"
        Me.cms_clm_list_sct2.Size = New System.Drawing.Size(479, 26)
        Me.cms_clm_list_sct2.Text = "Set Column Text on Selected Rows"
        '
        'ToolStripSeparator12
        '
        Me.ToolStripSeparator12.Name = "ToolStripSeparator12"
        Me.ToolStripSeparator12.Size = New System.Drawing.Size(476, 6)
        '
        'cms_clm_list_ecc
        '
        Me.cms_clm_list_ecc.Image = My.Resources.Resources.del_menu
        Me.cms_clm_list_ecc.Name = "cms_clm_list_ecc"
        Me.cms_clm_list_ecc.Size = New System.Drawing.Size(479, 26)
        Me.cms_clm_list_ecc.Text = "Erase Column Contents"
        '
        'ToolStripSeparator18
        '
        Me.ToolStripSeparator18.Name = "ToolStripSeparator18"
        Me.ToolStripSeparator18.Size = New System.Drawing.Size(476, 6)
        '
        'RenumberSortToolStripMenuItem
        '
        Me.RenumberSortToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.cms_clm_list_rnc, Me.cms_clm_list_scn, Me.SortColumnUsingDropDownMenuItemsToolStripMenuItem})
        Me.RenumberSortToolStripMenuItem.Name = "RenumberSortToolStripMenuItem"
        Me.RenumberSortToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.RenumberSortToolStripMenuItem.Text = "Renumber/Sort"
        '
        'cms_clm_list_rnc
        '
        Me.cms_clm_list_rnc.Name = "cms_clm_list_rnc"
        Me.cms_clm_list_rnc.Size = New System.Drawing.Size(384, 26)
        Me.cms_clm_list_rnc.Text = "ReNumber Column"
        '
        'cms_clm_list_scn
        '
        Me.cms_clm_list_scn.Name = "cms_clm_list_scn"
        Me.cms_clm_list_scn.Size = New System.Drawing.Size(384, 26)
        Me.cms_clm_list_scn.Text = "Sort Column Numerically"
        '
        'SortColumnUsingDropDownMenuItemsToolStripMenuItem
        '
        Me.SortColumnUsingDropDownMenuItemsToolStripMenuItem.Name = "SortColumnUsingDropDownMenuItemsToolStripMenuItem"
        Me.SortColumnUsingDropDownMenuItemsToolStripMenuItem.Size = New System.Drawing.Size(384, 26)
        Me.SortColumnUsingDropDownMenuItemsToolStripMenuItem.Text = "Sort Column using Drop-Down-Menu Items"
        '
        'ToolStripSeparator61
        '
        Me.ToolStripSeparator61.Name = "ToolStripSeparator61"
        Me.ToolStripSeparator61.Size = New System.Drawing.Size(476, 6)
        '
        'CopyColumnToColumnsToolStripMenuItem
        '
        Me.CopyColumnToColumnsToolStripMenuItem.Image = My.Resources.Resources.copy_clm4
        Me.CopyColumnToColumnsToolStripMenuItem.Name = "CopyColumnToColumnsToolStripMenuItem"
        Me.CopyColumnToColumnsToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.CopyColumnToColumnsToolStripMenuItem.Text = "Copy Column to Column"
        '
        'ExchangeColumnDataToolStripMenuItem
        '
        Me.ExchangeColumnDataToolStripMenuItem.Image = My.Resources.Resources.exg_clm2
        Me.ExchangeColumnDataToolStripMenuItem.Name = "ExchangeColumnDataToolStripMenuItem"
        Me.ExchangeColumnDataToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.ExchangeColumnDataToolStripMenuItem.Text = "Exchange Column Data"
        '
        'MergeDataFrom2ColumnsToolStripMenuItem
        '
        Me.MergeDataFrom2ColumnsToolStripMenuItem.Image = My.Resources.Resources.merg_clm2
        Me.MergeDataFrom2ColumnsToolStripMenuItem.Name = "MergeDataFrom2ColumnsToolStripMenuItem"
        Me.MergeDataFrom2ColumnsToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.MergeDataFrom2ColumnsToolStripMenuItem.Text = "Merge Data from 2 Columns"
        '
        'ToolStripSeparator34
        '
        Me.ToolStripSeparator34.Name = "ToolStripSeparator34"
        Me.ToolStripSeparator34.Size = New System.Drawing.Size(476, 6)
        '
        'cms_clm_list_efnft
        '
        Me.cms_clm_list_efnft.Name = "cms_clm_list_efnft"
        Me.cms_clm_list_efnft.Size = New System.Drawing.Size(479, 26)
        Me.cms_clm_list_efnft.Text = "Extract First Number from Text"
        '
        'ExtractFirstNumberFromTextToolStripMenuItem
        '
        Me.ExtractFirstNumberFromTextToolStripMenuItem.Name = "ExtractFirstNumberFromTextToolStripMenuItem"
        Me.ExtractFirstNumberFromTextToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.ExtractFirstNumberFromTextToolStripMenuItem.Text = "Extract First Number from Text (multiple number version)"
        '
        'ExtractTextToolStripMenuItem
        '
        Me.ExtractTextToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExtractFirstLetterFromTextToolStripMenuItem, Me.ExtractTextStartingWithALetterToolStripMenuItem})
        Me.ExtractTextToolStripMenuItem.Name = "ExtractTextToolStripMenuItem"
        Me.ExtractTextToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.ExtractTextToolStripMenuItem.Text = "Extract Text"
        '
        'ExtractFirstLetterFromTextToolStripMenuItem
        '
        Me.ExtractFirstLetterFromTextToolStripMenuItem.Name = "ExtractFirstLetterFromTextToolStripMenuItem"
        Me.ExtractFirstLetterFromTextToolStripMenuItem.Size = New System.Drawing.Size(355, 26)
        Me.ExtractFirstLetterFromTextToolStripMenuItem.Text = "Extract First Letter from Text"
        '
        'ExtractTextStartingWithALetterToolStripMenuItem
        '
        Me.ExtractTextStartingWithALetterToolStripMenuItem.Name = "ExtractTextStartingWithALetterToolStripMenuItem"
        Me.ExtractTextStartingWithALetterToolStripMenuItem.Size = New System.Drawing.Size(355, 26)
        Me.ExtractTextStartingWithALetterToolStripMenuItem.Text = "Extract All Text which starts with a Letter"
        '
        'ToolStripSeparator28
        '
        Me.ToolStripSeparator28.Name = "ToolStripSeparator28"
        Me.ToolStripSeparator28.Size = New System.Drawing.Size(476, 6)
        '
        'cms_clm_list_mo
        '
        Me.cms_clm_list_mo.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MultiplyAllValuesByNumberToolStripMenuItem1, Me.DivideAllValuesByNumberToolStripMenuItem1, Me.ToolStripSeparator23, Me.AddAllValluesWithNumberToolStripMenuItem, Me.SubtractAllValuesWithNumberToolStripMenuItem})
        Me.cms_clm_list_mo.Image = My.Resources.Resources.number2
        Me.cms_clm_list_mo.Name = "cms_clm_list_mo"
        Me.cms_clm_list_mo.Size = New System.Drawing.Size(479, 26)
        Me.cms_clm_list_mo.Text = "Math Operations"
        '
        'MultiplyAllValuesByNumberToolStripMenuItem1
        '
        Me.MultiplyAllValuesByNumberToolStripMenuItem1.Name = "MultiplyAllValuesByNumberToolStripMenuItem1"
        Me.MultiplyAllValuesByNumberToolStripMenuItem1.Size = New System.Drawing.Size(300, 26)
        Me.MultiplyAllValuesByNumberToolStripMenuItem1.Text = "Multiply All Values by number"
        '
        'DivideAllValuesByNumberToolStripMenuItem1
        '
        Me.DivideAllValuesByNumberToolStripMenuItem1.Name = "DivideAllValuesByNumberToolStripMenuItem1"
        Me.DivideAllValuesByNumberToolStripMenuItem1.Size = New System.Drawing.Size(300, 26)
        Me.DivideAllValuesByNumberToolStripMenuItem1.Text = "Divide All Values by number"
        '
        'ToolStripSeparator23
        '
        Me.ToolStripSeparator23.Name = "ToolStripSeparator23"
        Me.ToolStripSeparator23.Size = New System.Drawing.Size(297, 6)
        '
        'AddAllValluesWithNumberToolStripMenuItem
        '
        Me.AddAllValluesWithNumberToolStripMenuItem.Name = "AddAllValluesWithNumberToolStripMenuItem"
        Me.AddAllValluesWithNumberToolStripMenuItem.Size = New System.Drawing.Size(300, 26)
        Me.AddAllValluesWithNumberToolStripMenuItem.Text = "Add all Values with number"
        '
        'SubtractAllValuesWithNumberToolStripMenuItem
        '
        Me.SubtractAllValuesWithNumberToolStripMenuItem.Name = "SubtractAllValuesWithNumberToolStripMenuItem"
        Me.SubtractAllValuesWithNumberToolStripMenuItem.Size = New System.Drawing.Size(300, 26)
        Me.SubtractAllValuesWithNumberToolStripMenuItem.Text = "Subtract all Values with number"
        '
        'cms_clm_list_tf
        '
        Me.cms_clm_list_tf.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ConvertToUpperCaseToolStripMenuItem, Me.ConvertToLowerCaseToolStripMenuItem, Me.ToolStripSeparator47, Me.SetEmptyFieldsToAZeroToolStripMenuItem, Me.ToolStripSeparator69, Me.FlipBracketedItemsToolStripMenuItem})
        Me.cms_clm_list_tf.Image = My.Resources.Resources.aa
        Me.cms_clm_list_tf.Name = "cms_clm_list_tf"
        Me.cms_clm_list_tf.Size = New System.Drawing.Size(479, 26)
        Me.cms_clm_list_tf.Text = "Text Formatting"
        '
        'ConvertToUpperCaseToolStripMenuItem
        '
        Me.ConvertToUpperCaseToolStripMenuItem.Name = "ConvertToUpperCaseToolStripMenuItem"
        Me.ConvertToUpperCaseToolStripMenuItem.Size = New System.Drawing.Size(277, 26)
        Me.ConvertToUpperCaseToolStripMenuItem.Text = "Convert to Upper Case"
        '
        'ConvertToLowerCaseToolStripMenuItem
        '
        Me.ConvertToLowerCaseToolStripMenuItem.Name = "ConvertToLowerCaseToolStripMenuItem"
        Me.ConvertToLowerCaseToolStripMenuItem.Size = New System.Drawing.Size(277, 26)
        Me.ConvertToLowerCaseToolStripMenuItem.Text = "Convert to Lower Case"
        '
        'ToolStripSeparator47
        '
        Me.ToolStripSeparator47.Name = "ToolStripSeparator47"
        Me.ToolStripSeparator47.Size = New System.Drawing.Size(274, 6)
        '
        'SetEmptyFieldsToAZeroToolStripMenuItem
        '
        Me.SetEmptyFieldsToAZeroToolStripMenuItem.Name = "SetEmptyFieldsToAZeroToolStripMenuItem"
        Me.SetEmptyFieldsToAZeroToolStripMenuItem.Size = New System.Drawing.Size(277, 26)
        Me.SetEmptyFieldsToAZeroToolStripMenuItem.Text = "Set all empty fields to a Zero"
        '
        'ToolStripSeparator69
        '
        Me.ToolStripSeparator69.Name = "ToolStripSeparator69"
        Me.ToolStripSeparator69.Size = New System.Drawing.Size(274, 6)
        '
        'FlipBracketedItemsToolStripMenuItem
        '
        Me.FlipBracketedItemsToolStripMenuItem.Name = "FlipBracketedItemsToolStripMenuItem"
        Me.FlipBracketedItemsToolStripMenuItem.Size = New System.Drawing.Size(277, 26)
        Me.FlipBracketedItemsToolStripMenuItem.Text = "Flip Bracketed Items"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        Me.ToolStripSeparator15.Size = New System.Drawing.Size(476, 6)
        '
        'cms_clm_list_frt
        '
        Me.cms_clm_list_frt.Image = My.Resources.Resources.mag_menu
        Me.cms_clm_list_frt.Name = "cms_clm_list_frt"
        Me.cms_clm_list_frt.Size = New System.Drawing.Size(479, 26)
        Me.cms_clm_list_frt.Text = "Find/Replace Text"
        '
        'ToolStripSeparator16
        '
        Me.ToolStripSeparator16.Name = "ToolStripSeparator16"
        Me.ToolStripSeparator16.Size = New System.Drawing.Size(476, 6)
        '
        'MarkToolStripMenuItem1
        '
        Me.MarkToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MarkAllRowsToolStripMenuItem, Me.ToolStripMenuItem3, Me.MarkRowsWithDuplicatedColumnDataToolStripMenuItem, Me.MarkRowsWithNumericalSequenceGapsToolStripMenuItem})
        Me.MarkToolStripMenuItem1.Image = My.Resources.Resources.mark
        Me.MarkToolStripMenuItem1.Name = "MarkToolStripMenuItem1"
        Me.MarkToolStripMenuItem1.Size = New System.Drawing.Size(479, 26)
        Me.MarkToolStripMenuItem1.Text = "Mark"
        '
        'MarkAllRowsToolStripMenuItem
        '
        Me.MarkAllRowsToolStripMenuItem.Name = "MarkAllRowsToolStripMenuItem"
        Me.MarkAllRowsToolStripMenuItem.Size = New System.Drawing.Size(371, 26)
        Me.MarkAllRowsToolStripMenuItem.Text = "Mark All Rows"
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(371, 26)
        Me.ToolStripMenuItem3.Text = "Unmark All Rows"
        '
        'MarkRowsWithDuplicatedColumnDataToolStripMenuItem
        '
        Me.MarkRowsWithDuplicatedColumnDataToolStripMenuItem.Name = "MarkRowsWithDuplicatedColumnDataToolStripMenuItem"
        Me.MarkRowsWithDuplicatedColumnDataToolStripMenuItem.Size = New System.Drawing.Size(371, 26)
        Me.MarkRowsWithDuplicatedColumnDataToolStripMenuItem.Text = "Mark Rows with Duplicated Column Data"
        '
        'MarkRowsWithNumericalSequenceGapsToolStripMenuItem
        '
        Me.MarkRowsWithNumericalSequenceGapsToolStripMenuItem.Name = "MarkRowsWithNumericalSequenceGapsToolStripMenuItem"
        Me.MarkRowsWithNumericalSequenceGapsToolStripMenuItem.Size = New System.Drawing.Size(371, 26)
        Me.MarkRowsWithNumericalSequenceGapsToolStripMenuItem.Text = "Mark Rows with numerical sequence gaps"
        '
        'ToolStripSeparator41
        '
        Me.ToolStripSeparator41.Name = "ToolStripSeparator41"
        Me.ToolStripSeparator41.Size = New System.Drawing.Size(476, 6)
        '
        'RemoveMandatoryErrorCheckToolStripMenuItem
        '
        Me.RemoveMandatoryErrorCheckToolStripMenuItem.Name = "RemoveMandatoryErrorCheckToolStripMenuItem"
        Me.RemoveMandatoryErrorCheckToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.RemoveMandatoryErrorCheckToolStripMenuItem.Text = "Toggle Mandatory Error Check"
        '
        'ToolStripSeparator56
        '
        Me.ToolStripSeparator56.Name = "ToolStripSeparator56"
        Me.ToolStripSeparator56.Size = New System.Drawing.Size(476, 6)
        '
        'GetFieldColumnTotalToolStripMenuItem
        '
        Me.GetFieldColumnTotalToolStripMenuItem.Name = "GetFieldColumnTotalToolStripMenuItem"
        Me.GetFieldColumnTotalToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.GetFieldColumnTotalToolStripMenuItem.Text = "Get Field Column Value Total"
        '
        'ToolStripSeparator66
        '
        Me.ToolStripSeparator66.Name = "ToolStripSeparator66"
        Me.ToolStripSeparator66.Size = New System.Drawing.Size(476, 6)
        '
        'DisableMandatoryErrorOnAllColumnsWithNoDataToolStripMenuItem
        '
        Me.DisableMandatoryErrorOnAllColumnsWithNoDataToolStripMenuItem.Name = "DisableMandatoryErrorOnAllColumnsWithNoDataToolStripMenuItem"
        Me.DisableMandatoryErrorOnAllColumnsWithNoDataToolStripMenuItem.Size = New System.Drawing.Size(479, 26)
        Me.DisableMandatoryErrorOnAllColumnsWithNoDataToolStripMenuItem.Text = "Disable M/Error Chk on all columns with NO data"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(206, 6)
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem9.Text = "Copy Column Contents"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem10.Text = "Paste Column Contents"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(206, 6)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem11.Text = "Modify Column Contents"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(209, 22)
        Me.ToolStripMenuItem8.Text = "Erase Column Contents"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator10, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripSeparator11, Me.ToolStripMenuItem11, Me.ToolStripMenuItem8})
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(125, 30)
        Me.ToolStripMenuItem7.Text = "Column"
        '
        'HiToolStripMenuItem
        '
        Me.HiToolStripMenuItem.Name = "HiToolStripMenuItem"
        Me.HiToolStripMenuItem.Size = New System.Drawing.Size(117, 36)
        Me.HiToolStripMenuItem.Text = "Keep"
        '
        'YouToolStripMenuItem
        '
        Me.YouToolStripMenuItem.BackColor = System.Drawing.Color.Orange
        Me.YouToolStripMenuItem.Name = "YouToolStripMenuItem"
        Me.YouToolStripMenuItem.ShowShortcutKeys = False
        Me.YouToolStripMenuItem.Size = New System.Drawing.Size(117, 36)
        Me.YouToolStripMenuItem.Text = "fss"
        '
        'axon_strip
        '
        Me.axon_strip.BackColor = System.Drawing.Color.Beige
        Me.axon_strip.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.axon_strip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.axon_strip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HiToolStripMenuItem, Me.YouToolStripMenuItem})
        Me.axon_strip.Name = "axon_strip"
        Me.axon_strip.ShowImageMargin = False
        Me.axon_strip.Size = New System.Drawing.Size(118, 76)
        '
        'cms_image
        '
        Me.cms_image.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_image.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_image.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.StretchImageToolStripMenuItem, Me.ToolStripSeparator31, Me.ima_paste_cms, Me.ToolStripSeparator29, Me.ima_scalexy_cms, Me.ima_scalex_cms, Me.ima_scaley_cms, Me.ima_scale4_cms, Me.ToolStripSeparator30, Me.ima_move_cms, Me.ToolStripSeparator52, Me.ima_reset_cms, Me.ToolStripSeparator32, Me.ima_show_cms, Me.ima_hide_cms, Me.ToolStripSeparator58, Me.ima_path_cms, Me.ToolStripSeparator60, Me.ima_zoom_cms, Me.ToolStripSeparator62, Me.ima_delcur_cms, Me.ToolStripSeparator59, Me.ima_delall_cms, Me.ToolStripSeparator64, Me.ima_crop_cms})
        Me.cms_image.Name = "cms_image"
        Me.cms_image.Size = New System.Drawing.Size(452, 514)
        '
        'StretchImageToolStripMenuItem
        '
        Me.StretchImageToolStripMenuItem.Name = "StretchImageToolStripMenuItem"
        Me.StretchImageToolStripMenuItem.Size = New System.Drawing.Size(451, 30)
        Me.StretchImageToolStripMenuItem.Text = "Add New Image from File..."
        '
        'ToolStripSeparator31
        '
        Me.ToolStripSeparator31.Name = "ToolStripSeparator31"
        Me.ToolStripSeparator31.Size = New System.Drawing.Size(448, 6)
        '
        'ima_paste_cms
        '
        Me.ima_paste_cms.Image = My.Resources.Resources.paste_new
        Me.ima_paste_cms.Name = "ima_paste_cms"
        Me.ima_paste_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_paste_cms.Text = "Paste New Image"
        '
        'ToolStripSeparator29
        '
        Me.ToolStripSeparator29.Name = "ToolStripSeparator29"
        Me.ToolStripSeparator29.Size = New System.Drawing.Size(448, 6)
        '
        'ima_scalexy_cms
        '
        Me.ima_scalexy_cms.Name = "ima_scalexy_cms"
        Me.ima_scalexy_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_scalexy_cms.Text = "Scale Image X/Y axis using Known Distance"
        '
        'ima_scalex_cms
        '
        Me.ima_scalex_cms.Name = "ima_scalex_cms"
        Me.ima_scalex_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_scalex_cms.Text = "Scale Image X axis using Known Distance"
        '
        'ima_scaley_cms
        '
        Me.ima_scaley_cms.Name = "ima_scaley_cms"
        Me.ima_scaley_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_scaley_cms.Text = "Scale Image Y axis using Known Distance"
        '
        'ima_scale4_cms
        '
        Me.ima_scale4_cms.Name = "ima_scale4_cms"
        Me.ima_scale4_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_scale4_cms.Text = "Scale Image using 4 Pick Points"
        '
        'ToolStripSeparator30
        '
        Me.ToolStripSeparator30.Name = "ToolStripSeparator30"
        Me.ToolStripSeparator30.Size = New System.Drawing.Size(448, 6)
        '
        'ima_move_cms
        '
        Me.ima_move_cms.Name = "ima_move_cms"
        Me.ima_move_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_move_cms.Text = "Move Image to X,Y Location"
        '
        'ToolStripSeparator52
        '
        Me.ToolStripSeparator52.Name = "ToolStripSeparator52"
        Me.ToolStripSeparator52.Size = New System.Drawing.Size(448, 6)
        '
        'ima_reset_cms
        '
        Me.ima_reset_cms.Name = "ima_reset_cms"
        Me.ima_reset_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_reset_cms.Text = "Reset X/Y Scale axis"
        '
        'ToolStripSeparator32
        '
        Me.ToolStripSeparator32.Name = "ToolStripSeparator32"
        Me.ToolStripSeparator32.Size = New System.Drawing.Size(448, 6)
        '
        'ima_show_cms
        '
        Me.ima_show_cms.Name = "ima_show_cms"
        Me.ima_show_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_show_cms.Text = "Show ONLY Current Image"
        '
        'ima_hide_cms
        '
        Me.ima_hide_cms.Name = "ima_hide_cms"
        Me.ima_hide_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_hide_cms.Text = "Hide all Images"
        '
        'ToolStripSeparator58
        '
        Me.ToolStripSeparator58.Name = "ToolStripSeparator58"
        Me.ToolStripSeparator58.Size = New System.Drawing.Size(448, 6)
        '
        'ima_path_cms
        '
        Me.ima_path_cms.Name = "ima_path_cms"
        Me.ima_path_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_path_cms.Text = "Set Current Image File Source..."
        '
        'ToolStripSeparator60
        '
        Me.ToolStripSeparator60.Name = "ToolStripSeparator60"
        Me.ToolStripSeparator60.Size = New System.Drawing.Size(448, 6)
        '
        'ima_zoom_cms
        '
        Me.ima_zoom_cms.Image = My.Resources.Resources.new_zoom_obj2
        Me.ima_zoom_cms.Name = "ima_zoom_cms"
        Me.ima_zoom_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_zoom_cms.Text = "Zoom Current Image"
        '
        'ToolStripSeparator62
        '
        Me.ToolStripSeparator62.Name = "ToolStripSeparator62"
        Me.ToolStripSeparator62.Size = New System.Drawing.Size(448, 6)
        '
        'ima_delcur_cms
        '
        Me.ima_delcur_cms.Image = My.Resources.Resources.del_menu
        Me.ima_delcur_cms.Name = "ima_delcur_cms"
        Me.ima_delcur_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_delcur_cms.Text = "Delete Current Image"
        '
        'ToolStripSeparator59
        '
        Me.ToolStripSeparator59.Name = "ToolStripSeparator59"
        Me.ToolStripSeparator59.Size = New System.Drawing.Size(448, 6)
        '
        'ima_delall_cms
        '
        Me.ima_delall_cms.Name = "ima_delall_cms"
        Me.ima_delall_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_delall_cms.Text = "Delete ALL Images"
        '
        'ToolStripSeparator64
        '
        Me.ToolStripSeparator64.Name = "ToolStripSeparator64"
        Me.ToolStripSeparator64.Size = New System.Drawing.Size(448, 6)
        '
        'ima_crop_cms
        '
        Me.ima_crop_cms.Name = "ima_crop_cms"
        Me.ima_crop_cms.Size = New System.Drawing.Size(451, 30)
        Me.ima_crop_cms.Text = "Crop Image"
        '
        'map_list_imagemenu
        '
        Me.map_list_imagemenu.Name = "map_list_imagemenu"
        Me.map_list_imagemenu.Size = New System.Drawing.Size(238, 26)
        Me.map_list_imagemenu.Text = "Image Menu"
        '
        'scrn_mode_cts
        '
        Me.scrn_mode_cts.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scrn_mode_cts.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.scrn_mode_cts.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ListEditToolStripMenuItem, Me.ListMapToolStripMenuItem, Me.ToolStripSeparator5, Me.EditListToolStripMenuItem, Me.EditMapToolStripMenuItem, Me.ToolStripSeparator37, Me.MapEditToolStripMenuItem, Me.MapListToolStripMenuItem, Me.ToolStripSeparator40, Me.ListEditMapToolStripMenuItem, Me.ListMapEditToolStripMenuItem, Me.ToolStripSeparator38, Me.EditListMapToolStripMenuItem, Me.EditMapListToolStripMenuItem, Me.ToolStripSeparator39, Me.MapListEditToolStripMenuItem, Me.MapEditListToolStripMenuItem})
        Me.scrn_mode_cts.Name = "scrn_mode_cts"
        Me.scrn_mode_cts.Size = New System.Drawing.Size(197, 394)
        '
        'ListEditToolStripMenuItem
        '
        Me.ListEditToolStripMenuItem.Name = "ListEditToolStripMenuItem"
        Me.ListEditToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.ListEditToolStripMenuItem.Text = "List/Edit"
        '
        'ListMapToolStripMenuItem
        '
        Me.ListMapToolStripMenuItem.Name = "ListMapToolStripMenuItem"
        Me.ListMapToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.ListMapToolStripMenuItem.Text = "List/Map"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(193, 6)
        '
        'EditListToolStripMenuItem
        '
        Me.EditListToolStripMenuItem.Name = "EditListToolStripMenuItem"
        Me.EditListToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.EditListToolStripMenuItem.Text = "Edit/List"
        '
        'EditMapToolStripMenuItem
        '
        Me.EditMapToolStripMenuItem.Name = "EditMapToolStripMenuItem"
        Me.EditMapToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.EditMapToolStripMenuItem.Text = "Edit/Map"
        '
        'ToolStripSeparator37
        '
        Me.ToolStripSeparator37.Name = "ToolStripSeparator37"
        Me.ToolStripSeparator37.Size = New System.Drawing.Size(193, 6)
        '
        'MapEditToolStripMenuItem
        '
        Me.MapEditToolStripMenuItem.Name = "MapEditToolStripMenuItem"
        Me.MapEditToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.MapEditToolStripMenuItem.Text = "Map/Edit"
        '
        'MapListToolStripMenuItem
        '
        Me.MapListToolStripMenuItem.Name = "MapListToolStripMenuItem"
        Me.MapListToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.MapListToolStripMenuItem.Text = "Map/List"
        '
        'ToolStripSeparator40
        '
        Me.ToolStripSeparator40.Name = "ToolStripSeparator40"
        Me.ToolStripSeparator40.Size = New System.Drawing.Size(193, 6)
        '
        'ListEditMapToolStripMenuItem
        '
        Me.ListEditMapToolStripMenuItem.Name = "ListEditMapToolStripMenuItem"
        Me.ListEditMapToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.ListEditMapToolStripMenuItem.Text = "List/Edit/Map"
        '
        'ListMapEditToolStripMenuItem
        '
        Me.ListMapEditToolStripMenuItem.Name = "ListMapEditToolStripMenuItem"
        Me.ListMapEditToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.ListMapEditToolStripMenuItem.Text = "List/Map/Edit"
        '
        'ToolStripSeparator38
        '
        Me.ToolStripSeparator38.Name = "ToolStripSeparator38"
        Me.ToolStripSeparator38.Size = New System.Drawing.Size(193, 6)
        '
        'EditListMapToolStripMenuItem
        '
        Me.EditListMapToolStripMenuItem.Name = "EditListMapToolStripMenuItem"
        Me.EditListMapToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.EditListMapToolStripMenuItem.Text = "Edit/List/Map"
        '
        'EditMapListToolStripMenuItem
        '
        Me.EditMapListToolStripMenuItem.Name = "EditMapListToolStripMenuItem"
        Me.EditMapListToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.EditMapListToolStripMenuItem.Text = "Edit/Map/List"
        '
        'ToolStripSeparator39
        '
        Me.ToolStripSeparator39.Name = "ToolStripSeparator39"
        Me.ToolStripSeparator39.Size = New System.Drawing.Size(193, 6)
        '
        'MapListEditToolStripMenuItem
        '
        Me.MapListEditToolStripMenuItem.Name = "MapListEditToolStripMenuItem"
        Me.MapListEditToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.MapListEditToolStripMenuItem.Text = "Map/List/Edit"
        '
        'MapEditListToolStripMenuItem
        '
        Me.MapEditListToolStripMenuItem.Name = "MapEditListToolStripMenuItem"
        Me.MapEditListToolStripMenuItem.Size = New System.Drawing.Size(196, 30)
        Me.MapEditListToolStripMenuItem.Text = "Map/Edit/List"
        '
        'cms_map_clicka
        '
        Me.cms_map_clicka.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_map_clicka.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_map_clicka.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CancelToolStripMenuItem, Me.ToolStripSeparator24, Me.cms_clika_fin, Me.ToolStripSeparator25, Me.cms_clika_cls})
        Me.cms_map_clicka.Name = "cms_map_clicka"
        Me.cms_map_clicka.Size = New System.Drawing.Size(171, 106)
        '
        'CancelToolStripMenuItem
        '
        Me.CancelToolStripMenuItem.Name = "CancelToolStripMenuItem"
        Me.CancelToolStripMenuItem.Size = New System.Drawing.Size(170, 30)
        Me.CancelToolStripMenuItem.Text = "Cancel"
        '
        'ToolStripSeparator24
        '
        Me.ToolStripSeparator24.Name = "ToolStripSeparator24"
        Me.ToolStripSeparator24.Size = New System.Drawing.Size(167, 6)
        '
        'cms_clika_fin
        '
        Me.cms_clika_fin.Name = "cms_clika_fin"
        Me.cms_clika_fin.Size = New System.Drawing.Size(170, 30)
        Me.cms_clika_fin.Text = "Finished"
        '
        'ToolStripSeparator25
        '
        Me.ToolStripSeparator25.Name = "ToolStripSeparator25"
        Me.ToolStripSeparator25.Size = New System.Drawing.Size(167, 6)
        '
        'cms_clika_cls
        '
        Me.cms_clika_cls.Name = "cms_clika_cls"
        Me.cms_clika_cls.Size = New System.Drawing.Size(170, 30)
        Me.cms_clika_cls.Text = "Close Line"
        '
        'cms_clm_xyz_list
        '
        Me.cms_clm_xyz_list.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_clm_xyz_list.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_clm_xyz_list.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem4, Me.ToolStripSeparator42, Me.ToolStripMenuItem6, Me.ToolStripSeparator48, Me.SetAllXYZLinesToClosedToolStripMenuItem, Me.SetAllXYZLinesToOpenToolStripMenuItem, Me.SetAllXYZToObjectsToolStripMenuItem, Me.ToolStripSeparator36, Me.MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem, Me.DivideAllXYObjectCoordinatesBy1000ToolStripMenuItem, Me.MultiplyAllXYCoordinatesByValueToolStripMenuItem, Me.ToolStripSeparator46, Me.AddValueToAllXYZCoordinatesToolStripMenuItem, Me.ToolStripSeparator45, Me.ConvertAllXYFromLatLongituToolStripMenuItem, Me.ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem})
        Me.cms_clm_xyz_list.Name = "cms_list"
        Me.cms_clm_xyz_list.Size = New System.Drawing.Size(526, 364)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Image = My.Resources.Resources.del_menu
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(525, 30)
        Me.ToolStripMenuItem4.Text = "Erase All XYZ Line and Object Coordinates"
        '
        'ToolStripSeparator42
        '
        Me.ToolStripSeparator42.Name = "ToolStripSeparator42"
        Me.ToolStripSeparator42.Size = New System.Drawing.Size(522, 6)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(525, 30)
        Me.ToolStripMenuItem6.Text = "Mark Rows with Duplicated XY Data"
        '
        'ToolStripSeparator48
        '
        Me.ToolStripSeparator48.Name = "ToolStripSeparator48"
        Me.ToolStripSeparator48.Size = New System.Drawing.Size(522, 6)
        '
        'SetAllXYZLinesToClosedToolStripMenuItem
        '
        Me.SetAllXYZLinesToClosedToolStripMenuItem.Name = "SetAllXYZLinesToClosedToolStripMenuItem"
        Me.SetAllXYZLinesToClosedToolStripMenuItem.Size = New System.Drawing.Size(525, 30)
        Me.SetAllXYZLinesToClosedToolStripMenuItem.Text = "Set All Multiple XY to Closed Line"
        '
        'SetAllXYZLinesToOpenToolStripMenuItem
        '
        Me.SetAllXYZLinesToOpenToolStripMenuItem.Name = "SetAllXYZLinesToOpenToolStripMenuItem"
        Me.SetAllXYZLinesToOpenToolStripMenuItem.Size = New System.Drawing.Size(525, 30)
        Me.SetAllXYZLinesToOpenToolStripMenuItem.Text = "Set All Multiple XY to Open Line"
        '
        'SetAllXYZToObjectsToolStripMenuItem
        '
        Me.SetAllXYZToObjectsToolStripMenuItem.Name = "SetAllXYZToObjectsToolStripMenuItem"
        Me.SetAllXYZToObjectsToolStripMenuItem.Size = New System.Drawing.Size(525, 30)
        Me.SetAllXYZToObjectsToolStripMenuItem.Text = "Set All Multiple XY to Objects"
        '
        'ToolStripSeparator36
        '
        Me.ToolStripSeparator36.Name = "ToolStripSeparator36"
        Me.ToolStripSeparator36.Size = New System.Drawing.Size(522, 6)
        '
        'MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem
        '
        Me.MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem.Name = "MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem"
        Me.MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem.Size = New System.Drawing.Size(525, 30)
        Me.MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem.Text = "Multiply All XY Coordinates by 1000"
        '
        'DivideAllXYObjectCoordinatesBy1000ToolStripMenuItem
        '
        Me.DivideAllXYObjectCoordinatesBy1000ToolStripMenuItem.Name = "DivideAllXYObjectCoordinatesBy1000ToolStripMenuItem"
        Me.DivideAllXYObjectCoordinatesBy1000ToolStripMenuItem.Size = New System.Drawing.Size(525, 30)
        Me.DivideAllXYObjectCoordinatesBy1000ToolStripMenuItem.Text = "Divide All XY Coordinates by 1000"
        '
        'MultiplyAllXYCoordinatesByValueToolStripMenuItem
        '
        Me.MultiplyAllXYCoordinatesByValueToolStripMenuItem.Name = "MultiplyAllXYCoordinatesByValueToolStripMenuItem"
        Me.MultiplyAllXYCoordinatesByValueToolStripMenuItem.Size = New System.Drawing.Size(525, 30)
        Me.MultiplyAllXYCoordinatesByValueToolStripMenuItem.Text = "Multiply All XY Coordinates by Value"
        '
        'ToolStripSeparator46
        '
        Me.ToolStripSeparator46.Name = "ToolStripSeparator46"
        Me.ToolStripSeparator46.Size = New System.Drawing.Size(522, 6)
        '
        'AddValueToAllXYZCoordinatesToolStripMenuItem
        '
        Me.AddValueToAllXYZCoordinatesToolStripMenuItem.Name = "AddValueToAllXYZCoordinatesToolStripMenuItem"
        Me.AddValueToAllXYZCoordinatesToolStripMenuItem.Size = New System.Drawing.Size(525, 30)
        Me.AddValueToAllXYZCoordinatesToolStripMenuItem.Text = "Add a Value to All XYZ coordinates"
        '
        'ToolStripSeparator45
        '
        Me.ToolStripSeparator45.Name = "ToolStripSeparator45"
        Me.ToolStripSeparator45.Size = New System.Drawing.Size(522, 6)
        '
        'ConvertAllXYFromLatLongituToolStripMenuItem
        '
        Me.ConvertAllXYFromLatLongituToolStripMenuItem.Name = "ConvertAllXYFromLatLongituToolStripMenuItem"
        Me.ConvertAllXYFromLatLongituToolStripMenuItem.Size = New System.Drawing.Size(525, 30)
        Me.ConvertAllXYFromLatLongituToolStripMenuItem.Text = "Convert All XY from Lat/Longitude to OS GB Map XY"
        '
        'ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem
        '
        Me.ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem.Name = "ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem"
        Me.ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem.Size = New System.Drawing.Size(525, 30)
        Me.ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem.Text = "Convert All XY from Lat/Longitude to UTM Map XY"
        '
        'cms_clm_list_basic
        '
        Me.cms_clm_list_basic.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_clm_list_basic.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_clm_list_basic.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripSeparator57, Me.ToolStripMenuItem19, Me.ToolStripSeparator95, Me.ToolStripMenuItem36, Me.ToolStripMenuItem37, Me.ToolStripSeparator49, Me.GetFieldColumnValueTotalToolStripMenuItem, Me.ToolStripSeparator67, Me.ToolStripMenuItem40})
        Me.cms_clm_list_basic.Name = "cms_list"
        Me.cms_clm_list_basic.Size = New System.Drawing.Size(503, 208)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.BackColor = System.Drawing.Color.LightYellow
        Me.ToolStripMenuItem5.Image = My.Resources.Resources.edit_f
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(502, 30)
        Me.ToolStripMenuItem5.Text = "EDIT FIELD"
        '
        'ToolStripSeparator57
        '
        Me.ToolStripSeparator57.Name = "ToolStripSeparator57"
        Me.ToolStripSeparator57.Size = New System.Drawing.Size(499, 6)
        '
        'ToolStripMenuItem19
        '
        Me.ToolStripMenuItem19.BackColor = System.Drawing.Color.LightYellow
        Me.ToolStripMenuItem19.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem21, Me.ToolStripMenuItem22, Me.ToolStripMenuItem23})
        Me.ToolStripMenuItem19.Name = "ToolStripMenuItem19"
        Me.ToolStripMenuItem19.Size = New System.Drawing.Size(502, 30)
        Me.ToolStripMenuItem19.Text = "Set List Header Size"
        '
        'ToolStripMenuItem21
        '
        Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
        Me.ToolStripMenuItem21.Size = New System.Drawing.Size(154, 30)
        Me.ToolStripMenuItem21.Text = "Small"
        '
        'ToolStripMenuItem22
        '
        Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
        Me.ToolStripMenuItem22.Size = New System.Drawing.Size(154, 30)
        Me.ToolStripMenuItem22.Text = "Medium"
        '
        'ToolStripMenuItem23
        '
        Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
        Me.ToolStripMenuItem23.Size = New System.Drawing.Size(154, 30)
        Me.ToolStripMenuItem23.Text = "Large"
        '
        'ToolStripSeparator95
        '
        Me.ToolStripSeparator95.Name = "ToolStripSeparator95"
        Me.ToolStripSeparator95.Size = New System.Drawing.Size(499, 6)
        '
        'ToolStripMenuItem36
        '
        Me.ToolStripMenuItem36.Name = "ToolStripMenuItem36"
        Me.ToolStripMenuItem36.Size = New System.Drawing.Size(502, 30)
        Me.ToolStripMenuItem36.Text = "Mark All Rows"
        '
        'ToolStripMenuItem37
        '
        Me.ToolStripMenuItem37.Name = "ToolStripMenuItem37"
        Me.ToolStripMenuItem37.Size = New System.Drawing.Size(502, 30)
        Me.ToolStripMenuItem37.Text = "Unmark All Rows"
        '
        'ToolStripSeparator49
        '
        Me.ToolStripSeparator49.Name = "ToolStripSeparator49"
        Me.ToolStripSeparator49.Size = New System.Drawing.Size(499, 6)
        '
        'GetFieldColumnValueTotalToolStripMenuItem
        '
        Me.GetFieldColumnValueTotalToolStripMenuItem.Name = "GetFieldColumnValueTotalToolStripMenuItem"
        Me.GetFieldColumnValueTotalToolStripMenuItem.Size = New System.Drawing.Size(502, 30)
        Me.GetFieldColumnValueTotalToolStripMenuItem.Text = "Get Field Column Value Total"
        '
        'ToolStripSeparator67
        '
        Me.ToolStripSeparator67.Name = "ToolStripSeparator67"
        Me.ToolStripSeparator67.Size = New System.Drawing.Size(499, 6)
        '
        'ToolStripMenuItem40
        '
        Me.ToolStripMenuItem40.Name = "ToolStripMenuItem40"
        Me.ToolStripMenuItem40.Size = New System.Drawing.Size(502, 30)
        Me.ToolStripMenuItem40.Text = "Disable M/Error Chk on all columns with NO data"
        '
        'gps_timer
        '
        Me.gps_timer.Interval = 1000
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(397, 26)
        Me.ToolStripMenuItem2.Text = "Mark All Rows"
        '
        'cms_media
        '
        Me.cms_media.Font = New System.Drawing.Font("Segoe UI", 27.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_media.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_media.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem13, Me.ToolStripSeparator65, Me.ToolStripMenuItem18, Me.SiteToolStripMenuItem})
        Me.cms_media.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.cms_media.Name = "cms_list"
        Me.cms_media.Size = New System.Drawing.Size(423, 172)
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.ToolStripMenuItem13.Image = CType(resources.GetObject("ToolStripMenuItem13.Image"), System.Drawing.Image)
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        Me.ToolStripMenuItem13.Size = New System.Drawing.Size(422, 54)
        Me.ToolStripMenuItem13.Text = "User Notes"
        '
        'ToolStripSeparator65
        '
        Me.ToolStripSeparator65.Name = "ToolStripSeparator65"
        Me.ToolStripSeparator65.Size = New System.Drawing.Size(419, 6)
        '
        'ToolStripMenuItem18
        '
        Me.ToolStripMenuItem18.Image = My.Resources.Resources.photo_menu
        Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
        Me.ToolStripMenuItem18.Size = New System.Drawing.Size(422, 54)
        Me.ToolStripMenuItem18.Text = "Photographs"
        '
        'SiteToolStripMenuItem
        '
        Me.SiteToolStripMenuItem.Image = My.Resources.Resources.edit_f
        Me.SiteToolStripMenuItem.Name = "SiteToolStripMenuItem"
        Me.SiteToolStripMenuItem.Size = New System.Drawing.Size(422, 54)
        Me.SiteToolStripMenuItem.Text = "Site/Surveyor Form"
        '
        'cms_dxf
        '
        Me.cms_dxf.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_dxf.ImageScalingSize = New System.Drawing.Size(20, 20)

    End Sub

End Class
