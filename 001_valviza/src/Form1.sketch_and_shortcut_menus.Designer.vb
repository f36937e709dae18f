Partial Class Form1
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.cms_dxf.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem20, Me.ToolStripSeparator72, Me.map_list_repozmapobj})
        Me.cms_dxf.Name = "cms_image"
        Me.cms_dxf.Size = New System.Drawing.Size(374, 70)
        '
        'ToolStripMenuItem20
        '
        Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
        Me.ToolStripMenuItem20.Size = New System.Drawing.Size(373, 30)
        Me.ToolStripMenuItem20.Text = "Show Map Statistics"
        '
        'ToolStripSeparator72
        '
        Me.ToolStripSeparator72.Name = "ToolStripSeparator72"
        Me.ToolStripSeparator72.Size = New System.Drawing.Size(370, 6)
        '
        'map_list_repozmapobj
        '
        Me.map_list_repozmapobj.Name = "map_list_repozmapobj"
        Me.map_list_repozmapobj.Size = New System.Drawing.Size(373, 30)
        Me.map_list_repozmapobj.Text = "Reposition DXF Map or Objects etc"
        '
        'cms_sketch
        '
        Me.cms_sketch.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_sketch.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_sketch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.skcol_cms, Me.ToolStripSeparator84, Me.sketch_addV_cms, Me.sketch_moveV_cms, Me.sketch_deleteV_cms, Me.ToolStripSeparator83, Me.sketch_copy_cms, Me.sketch_copy_all_cms, Me.ToolStripSeparator22, Me.sketch_move_1_cms, Me.sketch_move_all_cms, Me.ToolStripSeparator63, Me.sketch_rot_1_cms, Me.sketch_rot_all_cms, Me.ToolStripSeparator68, Me.sketch_scale_1_cms, Me.sketch_scale_all_cms, Me.ToolStripSeparator74, Me.sketch_del_1_cms, Me.sketch_del_all_cms, Me.exp_az_mi})
        Me.cms_sketch.Name = "cms_image"
        Me.cms_sketch.Size = New System.Drawing.Size(325, 490)
        '
        'skcol_cms
        '
        Me.skcol_cms.Name = "skcol_cms"
        Me.skcol_cms.Size = New System.Drawing.Size(324, 30)
        Me.skcol_cms.Text = "Set Colour"
        '
        'ToolStripSeparator84
        '
        Me.ToolStripSeparator84.Name = "ToolStripSeparator84"
        Me.ToolStripSeparator84.Size = New System.Drawing.Size(321, 6)
        '
        'sketch_addV_cms
        '
        Me.sketch_addV_cms.Name = "sketch_addV_cms"
        Me.sketch_addV_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_addV_cms.Text = "Add Line Vertex"
        '
        'sketch_moveV_cms
        '
        Me.sketch_moveV_cms.Name = "sketch_moveV_cms"
        Me.sketch_moveV_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_moveV_cms.Text = "Move Line Vertex"
        '
        'sketch_deleteV_cms
        '
        Me.sketch_deleteV_cms.Name = "sketch_deleteV_cms"
        Me.sketch_deleteV_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_deleteV_cms.Text = "Delete Line Vertex"
        '
        'ToolStripSeparator83
        '
        Me.ToolStripSeparator83.Name = "ToolStripSeparator83"
        Me.ToolStripSeparator83.Size = New System.Drawing.Size(321, 6)
        '
        'sketch_copy_cms
        '
        Me.sketch_copy_cms.Image = Global.valviza.My.Resources.Resources.copy
        Me.sketch_copy_cms.Name = "sketch_copy_cms"
        Me.sketch_copy_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_copy_cms.Text = "Copy Selected Item"
        '
        'sketch_copy_all_cms
        '
        Me.sketch_copy_all_cms.Name = "sketch_copy_all_cms"
        Me.sketch_copy_all_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_copy_all_cms.Text = "Copy All Items"
        '
        'ToolStripSeparator22
        '
        Me.ToolStripSeparator22.Name = "ToolStripSeparator22"
        Me.ToolStripSeparator22.Size = New System.Drawing.Size(321, 6)
        '
        'sketch_move_1_cms
        '
        Me.sketch_move_1_cms.Image = Global.valviza.My.Resources.Resources.move1
        Me.sketch_move_1_cms.Name = "sketch_move_1_cms"
        Me.sketch_move_1_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_move_1_cms.Text = "Move Selected Single Item"
        '
        'sketch_move_all_cms
        '
        Me.sketch_move_all_cms.Name = "sketch_move_all_cms"
        Me.sketch_move_all_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_move_all_cms.Text = "Move All Items "
        '
        'ToolStripSeparator63
        '
        Me.ToolStripSeparator63.Name = "ToolStripSeparator63"
        Me.ToolStripSeparator63.Size = New System.Drawing.Size(321, 6)
        '
        'sketch_rot_1_cms
        '
        Me.sketch_rot_1_cms.Image = Global.valviza.My.Resources.Resources.photo_rot
        Me.sketch_rot_1_cms.Name = "sketch_rot_1_cms"
        Me.sketch_rot_1_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_rot_1_cms.Text = "Rotate Selected Single Item"
        '
        'sketch_rot_all_cms
        '
        Me.sketch_rot_all_cms.Name = "sketch_rot_all_cms"
        Me.sketch_rot_all_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_rot_all_cms.Text = "Rotate All Items "
        '
        'ToolStripSeparator68
        '
        Me.ToolStripSeparator68.Name = "ToolStripSeparator68"
        Me.ToolStripSeparator68.Size = New System.Drawing.Size(321, 6)
        '
        'sketch_scale_1_cms
        '
        Me.sketch_scale_1_cms.Image = Global.valviza.My.Resources.Resources.scale1
        Me.sketch_scale_1_cms.Name = "sketch_scale_1_cms"
        Me.sketch_scale_1_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_scale_1_cms.Text = "Scale Selected Single Item"
        '
        'sketch_scale_all_cms
        '
        Me.sketch_scale_all_cms.Name = "sketch_scale_all_cms"
        Me.sketch_scale_all_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_scale_all_cms.Text = "Scale All Items "
        '
        'ToolStripSeparator74
        '
        Me.ToolStripSeparator74.Name = "ToolStripSeparator74"
        Me.ToolStripSeparator74.Size = New System.Drawing.Size(321, 6)
        '
        'sketch_del_1_cms
        '
        Me.sketch_del_1_cms.Image = Global.valviza.My.Resources.Resources.del_menu
        Me.sketch_del_1_cms.Name = "sketch_del_1_cms"
        Me.sketch_del_1_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_del_1_cms.Text = "Delete Selected Single Item"
        '
        'sketch_del_all_cms
        '
        Me.sketch_del_all_cms.Name = "sketch_del_all_cms"
        Me.sketch_del_all_cms.Size = New System.Drawing.Size(324, 30)
        Me.sketch_del_all_cms.Text = "Delete All Items "
        '
        'exp_az_mi
        '
        Me.exp_az_mi.Name = "exp_az_mi"
        Me.exp_az_mi.Size = New System.Drawing.Size(324, 30)
        Me.exp_az_mi.Text = "Export Selected For Azumen"
        '
        'cms_rpa
        '
        Me.cms_rpa.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_rpa.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_rpa.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripSeparator76, Me.ToolStripMenuItem26, Me.ToolStripSeparator77, Me.ToolStripMenuItem27, Me.ToolStripSeparator78, Me.ToolStripMenuItem28, Me.ToolStripSeparator79, Me.ToolStripMenuItem29, Me.ToolStripSeparator80})
        Me.cms_rpa.Name = "cms_image"
        Me.cms_rpa.Size = New System.Drawing.Size(214, 154)
        '
        'ToolStripSeparator76
        '
        Me.ToolStripSeparator76.Name = "ToolStripSeparator76"
        Me.ToolStripSeparator76.Size = New System.Drawing.Size(210, 6)
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(213, 30)
        Me.ToolStripMenuItem26.Text = "Move All Lines"
        '
        'ToolStripSeparator77
        '
        Me.ToolStripSeparator77.Name = "ToolStripSeparator77"
        Me.ToolStripSeparator77.Size = New System.Drawing.Size(210, 6)
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(213, 30)
        Me.ToolStripMenuItem27.Text = "Rotate All Lines"
        '
        'ToolStripSeparator78
        '
        Me.ToolStripSeparator78.Name = "ToolStripSeparator78"
        Me.ToolStripSeparator78.Size = New System.Drawing.Size(210, 6)
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(213, 30)
        Me.ToolStripMenuItem28.Text = "Scale All Lines"
        '
        'ToolStripSeparator79
        '
        Me.ToolStripSeparator79.Name = "ToolStripSeparator79"
        Me.ToolStripSeparator79.Size = New System.Drawing.Size(210, 6)
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(213, 30)
        Me.ToolStripMenuItem29.Text = "Delete All Lines"
        '
        'ToolStripSeparator80
        '
        Me.ToolStripSeparator80.Name = "ToolStripSeparator80"
        Me.ToolStripSeparator80.Size = New System.Drawing.Size(210, 6)
        '
        'cms_anno
        '
        Me.cms_anno.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_anno.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_anno.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ac_cms, Me.ToolStripSeparator85, Me.delitem_anno_cms, Me.ToolStripSeparator86, Me.ToolStripMenuItem33})
        Me.cms_anno.Name = "cms_image"
        Me.cms_anno.Size = New System.Drawing.Size(261, 106)
        '
        'ac_cms
        '
        Me.ac_cms.Name = "ac_cms"
        Me.ac_cms.Size = New System.Drawing.Size(260, 30)
        Me.ac_cms.Text = "Set Colour"
        '
        'ToolStripSeparator85
        '
        Me.ToolStripSeparator85.Name = "ToolStripSeparator85"
        Me.ToolStripSeparator85.Size = New System.Drawing.Size(257, 6)
        '
        'delitem_anno_cms
        '
        Me.delitem_anno_cms.Image = Global.valviza.My.Resources.Resources.del_menu
        Me.delitem_anno_cms.Name = "delitem_anno_cms"
        Me.delitem_anno_cms.Size = New System.Drawing.Size(260, 30)
        Me.delitem_anno_cms.Text = "Delete Selected Item"
        '
        'ToolStripSeparator86
        '
        Me.ToolStripSeparator86.Name = "ToolStripSeparator86"
        Me.ToolStripSeparator86.Size = New System.Drawing.Size(257, 6)
        '
        'ToolStripMenuItem33
        '
        Me.ToolStripMenuItem33.Name = "ToolStripMenuItem33"
        Me.ToolStripMenuItem33.Size = New System.Drawing.Size(260, 30)
        Me.ToolStripMenuItem33.Text = "Delete All Items "
        '
        'cms_adv
        '
        Me.cms_adv.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_adv.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_adv.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.read_dia_cms, Me.clone_cms, Me.ToolStripSeparator88, Me.ToolStripMenuItem12, Me.ToolStripSeparator87, Me.show_adv_cms, Me.ToolStripSeparator90, Me.modrpa_cms, Me.ModRPAMenuToolStripMenuItem})
        Me.cms_adv.Name = "cms_image"
        Me.cms_adv.Size = New System.Drawing.Size(299, 226)
        '
        'read_dia_cms
        '
        Me.read_dia_cms.Name = "read_dia_cms"
        Me.read_dia_cms.Size = New System.Drawing.Size(298, 34)
        Me.read_dia_cms.Text = "Read Diameter Mode"
        '
        'clone_cms
        '
        Me.clone_cms.Name = "clone_cms"
        Me.clone_cms.Size = New System.Drawing.Size(298, 34)
        Me.clone_cms.Text = "Clone Copy/Add Mode"
        '
        'ToolStripSeparator88
        '
        Me.ToolStripSeparator88.Name = "ToolStripSeparator88"
        Me.ToolStripSeparator88.Size = New System.Drawing.Size(295, 6)
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(298, 34)
        Me.ToolStripMenuItem12.Text = "Settings"
        '
        'ToolStripSeparator87
        '
        Me.ToolStripSeparator87.Name = "ToolStripSeparator87"
        Me.ToolStripSeparator87.Size = New System.Drawing.Size(295, 6)
        '
        'show_adv_cms
        '
        Me.show_adv_cms.Name = "show_adv_cms"
        Me.show_adv_cms.Size = New System.Drawing.Size(298, 34)
        Me.show_adv_cms.Text = "Hide Advanced Button"
        '
        'ToolStripSeparator90
        '
        Me.ToolStripSeparator90.Name = "ToolStripSeparator90"
        Me.ToolStripSeparator90.Size = New System.Drawing.Size(295, 6)
        '
        'modrpa_cms
        '
        Me.modrpa_cms.Name = "modrpa_cms"
        Me.modrpa_cms.Size = New System.Drawing.Size(298, 34)
        Me.modrpa_cms.Text = "Tree Mod RPA Mode"
        '
        'ModRPAMenuToolStripMenuItem
        '
        Me.ModRPAMenuToolStripMenuItem.Name = "ModRPAMenuToolStripMenuItem"
        Me.ModRPAMenuToolStripMenuItem.Size = New System.Drawing.Size(298, 34)
        Me.ModRPAMenuToolStripMenuItem.Text = "Mod RPA Menu"
        '
        'shortcut_cms
        '
        Me.shortcut_cms.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.shortcut_cms.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.shortcut_cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IOInterfaceToolStripMenuItem, Me.ToolStripSeparator98, Me.ToolStripMenuItem1, Me.ToolStripMenuItem14, Me.ToolStripSeparator92, Me.ImportTextToolStripMenuItem, Me.ToolStripSeparator94, Me.ToolStripMenuItem15, Me.ToolStripSeparator93, Me.ExportTextToolStripMenuItem, Me.ExportToCADToolStripMenuItem, Me.ToolStripSeparator96, Me.OpenTemplateToolStripMenuItem, Me.ImportTemplateFromDatabaseToolStripMenuItem, Me.ToolStripSeparator97, Me.ResetclearMapDatabaseToolStripMenuItem})
        Me.shortcut_cms.Name = "cms_image"
        Me.shortcut_cms.Size = New System.Drawing.Size(387, 380)
        '
        'IOInterfaceToolStripMenuItem
        '
        Me.IOInterfaceToolStripMenuItem.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.IOInterfaceToolStripMenuItem.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.IOInterfaceToolStripMenuItem.ForeColor = System.Drawing.Color.DarkBlue
        Me.IOInterfaceToolStripMenuItem.Image = Global.valviza.My.Resources.Resources.edit_f
        Me.IOInterfaceToolStripMenuItem.Name = "IOInterfaceToolStripMenuItem"
        Me.IOInterfaceToolStripMenuItem.Size = New System.Drawing.Size(386, 34)
        Me.IOInterfaceToolStripMenuItem.Text = "Open I/O Interface"
        '
        'ToolStripSeparator98
        '
        Me.ToolStripSeparator98.Name = "ToolStripSeparator98"
        Me.ToolStripSeparator98.Size = New System.Drawing.Size(383, 6)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.BackColor = System.Drawing.SystemColors.Control
        Me.ToolStripMenuItem1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ToolStripMenuItem1.Image = Global.valviza.My.Resources.Resources.right_object
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(386, 34)
        Me.ToolStripMenuItem1.Text = "Open Database"
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.ForeColor = System.Drawing.Color.DarkRed
        Me.ToolStripMenuItem14.Image = Global.valviza.My.Resources.Resources.left_object1
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(386, 34)
        Me.ToolStripMenuItem14.Text = "Save Database"
        '
        'ToolStripSeparator92
        '
        Me.ToolStripSeparator92.Name = "ToolStripSeparator92"
        Me.ToolStripSeparator92.Size = New System.Drawing.Size(383, 6)
        '
        'ImportTextToolStripMenuItem
        '
        Me.ImportTextToolStripMenuItem.Name = "ImportTextToolStripMenuItem"
        Me.ImportTextToolStripMenuItem.Size = New System.Drawing.Size(386, 34)
        Me.ImportTextToolStripMenuItem.Text = "Import Text"
        '
        'ToolStripSeparator94
        '
        Me.ToolStripSeparator94.Name = "ToolStripSeparator94"
        Me.ToolStripSeparator94.Size = New System.Drawing.Size(383, 6)
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.ForeColor = System.Drawing.Color.Teal
        Me.ToolStripMenuItem15.Image = Global.valviza.My.Resources.Resources.set_clm
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        Me.ToolStripMenuItem15.Size = New System.Drawing.Size(386, 34)
        Me.ToolStripMenuItem15.Text = "Open DXF Map File"
        '
        'ToolStripSeparator93
        '
        Me.ToolStripSeparator93.Name = "ToolStripSeparator93"
        Me.ToolStripSeparator93.Size = New System.Drawing.Size(383, 6)
        '
        'ExportTextToolStripMenuItem
        '
        Me.ExportTextToolStripMenuItem.ForeColor = System.Drawing.Color.Navy
        Me.ExportTextToolStripMenuItem.Name = "ExportTextToolStripMenuItem"
        Me.ExportTextToolStripMenuItem.Size = New System.Drawing.Size(386, 34)
        Me.ExportTextToolStripMenuItem.Text = "Export Text"
        '
        'ExportToCADToolStripMenuItem
        '
        Me.ExportToCADToolStripMenuItem.ForeColor = System.Drawing.Color.Navy
        Me.ExportToCADToolStripMenuItem.Image = Global.valviza.My.Resources.Resources.mapa4
        Me.ExportToCADToolStripMenuItem.Name = "ExportToCADToolStripMenuItem"
        Me.ExportToCADToolStripMenuItem.Size = New System.Drawing.Size(386, 34)
        Me.ExportToCADToolStripMenuItem.Text = "Export to CAD"
        '
        'ToolStripSeparator96
        '
        Me.ToolStripSeparator96.Name = "ToolStripSeparator96"
        Me.ToolStripSeparator96.Size = New System.Drawing.Size(383, 6)
        '
        'OpenTemplateToolStripMenuItem
        '
        Me.OpenTemplateToolStripMenuItem.ForeColor = System.Drawing.Color.Purple
        Me.OpenTemplateToolStripMenuItem.Name = "OpenTemplateToolStripMenuItem"
        Me.OpenTemplateToolStripMenuItem.Size = New System.Drawing.Size(386, 34)
        Me.OpenTemplateToolStripMenuItem.Text = "Open Template"
        '
        'ImportTemplateFromDatabaseToolStripMenuItem
        '
        Me.ImportTemplateFromDatabaseToolStripMenuItem.ForeColor = System.Drawing.Color.Purple
        Me.ImportTemplateFromDatabaseToolStripMenuItem.Name = "ImportTemplateFromDatabaseToolStripMenuItem"
        Me.ImportTemplateFromDatabaseToolStripMenuItem.Size = New System.Drawing.Size(386, 34)
        Me.ImportTemplateFromDatabaseToolStripMenuItem.Text = "Extract Template from Database"
        '
        'ToolStripSeparator97
        '
        Me.ToolStripSeparator97.Name = "ToolStripSeparator97"
        Me.ToolStripSeparator97.Size = New System.Drawing.Size(383, 6)
        '
        'ResetclearMapDatabaseToolStripMenuItem
        '
        Me.ResetclearMapDatabaseToolStripMenuItem.ForeColor = System.Drawing.Color.SaddleBrown
        Me.ResetclearMapDatabaseToolStripMenuItem.Name = "ResetclearMapDatabaseToolStripMenuItem"
        Me.ResetclearMapDatabaseToolStripMenuItem.Size = New System.Drawing.Size(386, 34)
        Me.ResetclearMapDatabaseToolStripMenuItem.Text = "Reset (clear map, database)"
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1569, 668)
        Me.Controls.Add(Me.main_pana)
        Me.Controls.Add(Me.header_pana)
        Me.Controls.Add(Me.status_main_pana)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(200, 198)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "AxciScape"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.lpb_menu_pana.ResumeLayout(False)
        Me.cms_list.ResumeLayout(False)
        Me.epb_menu_pana.ResumeLayout(False)
        Me.list_pana.ResumeLayout(False)
        Me.list_pana.PerformLayout()
        CType(Me.lpb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.edit_pana.ResumeLayout(False)
        Me.edit_pana.PerformLayout()
        CType(Me.epb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.map_pana.ResumeLayout(False)
        Me.map_pana.PerformLayout()
        Me.in_out_pana.ResumeLayout(False)
        CType(Me.mpb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.menu_sidebar.ResumeLayout(False)
        Me.menu_pana.ResumeLayout(False)
        Me.mbar_anno.ResumeLayout(False)
        Me.anno_edit_pana.ResumeLayout(False)
        Me.mbar_grid.ResumeLayout(False)
        Me.mbar_rpa.ResumeLayout(False)
        Me.mbar_geo.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.mbar_dxf.ResumeLayout(False)
        Me.mbar_photo.ResumeLayout(False)
        Me.mbar_gps.ResumeLayout(False)
        Me.gps_pick_pana.ResumeLayout(False)
        Me.mbar_select.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.mbar_multi4.ResumeLayout(False)
        Me.mbar_vertex.ResumeLayout(False)
        Me.mbar_rotate.ResumeLayout(False)
        CType(Me.rot_nu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mbar_cancel.ResumeLayout(False)
        Me.mbar_circs.ResumeLayout(False)
        Me.mbar_multi2.ResumeLayout(False)
        Me.mbar_multi1.ResumeLayout(False)
        Me.main_3_pana.ResumeLayout(False)
        Me.main_1_pana.ResumeLayout(False)
        Me.main_2_pana.ResumeLayout(False)
        Me.header_pana.ResumeLayout(False)
        Me.main_pana.ResumeLayout(False)
        Me.cms_map.ResumeLayout(False)
        Me.status_main_pana.ResumeLayout(False)
        Me.cms_edit.ResumeLayout(False)
        Me.cms_clm_list.ResumeLayout(False)
        Me.axon_strip.ResumeLayout(False)
        Me.cms_image.ResumeLayout(False)
        Me.scrn_mode_cts.ResumeLayout(False)
        Me.cms_map_clicka.ResumeLayout(False)
        Me.cms_clm_xyz_list.ResumeLayout(False)
        Me.cms_clm_list_basic.ResumeLayout(False)
        Me.cms_media.ResumeLayout(False)
        Me.cms_dxf.ResumeLayout(False)
        Me.cms_sketch.ResumeLayout(False)
        Me.cms_rpa.ResumeLayout(False)
        Me.cms_anno.ResumeLayout(False)
        Me.cms_adv.ResumeLayout(False)
        Me.shortcut_cms.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
