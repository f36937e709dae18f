Partial Class cad_export
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.li_pana = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.layer_script_sing_rb = New System.Windows.Forms.RadioButton()
        Me.layer_script_none_rb = New System.Windows.Forms.RadioButton()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.layer_script_only_rb = New System.Windows.Forms.RadioButton()
        Me.layer_script_all_rb = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.bs_but = New System.Windows.Forms.Button()
        Me.mi_pana = New System.Windows.Forms.Panel()
        Me.smult_tb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.smult_cb = New System.Windows.Forms.CheckBox()
        Me.asfd = New System.Windows.Forms.SaveFileDialog()
        Me.sofd = New System.Windows.Forms.OpenFileDialog()
        Me.tabc = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.script_path_lab = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dxf_path_lab = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.ild_cb = New System.Windows.Forms.CheckBox()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.mtext_cb = New System.Windows.Forms.CheckBox()
        Me.mepa = New System.Windows.Forms.Panel()
        Me.ei_pana = New System.Windows.Forms.Panel()
        Me.mbtext_cb = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.rpa_cb_help = New System.Windows.Forms.Label()
        Me.rpa_cb_layer = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.rpa_cb = New System.Windows.Forms.CheckBox()
        Me.sketch_cb = New System.Windows.Forms.CheckBox()
        Me.osnappa_pana = New System.Windows.Forms.Panel()
        Me.osnap_lab = New System.Windows.Forms.Button()
        Me.osnap_cb = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.annon_cb = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.photo_cb = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.spline_cb = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.sOutline_cb = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dxf_bp_pana = New System.Windows.Forms.Panel()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.dxf_t1_rb = New System.Windows.Forms.RadioButton()
        Me.dxf_0_rb = New System.Windows.Forms.RadioButton()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ei2_pana = New System.Windows.Forms.Panel()
        Me.none_rb = New System.Windows.Forms.RadioButton()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.all_cb = New System.Windows.Forms.RadioButton()
        Me.marked_rb = New System.Windows.Forms.RadioButton()
        Me.screen_rb = New System.Windows.Forms.RadioButton()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.li_pana.SuspendLayout()
        Me.mi_pana.SuspendLayout()
        Me.tabc.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.mepa.SuspendLayout()
        Me.ei_pana.SuspendLayout()
        Me.osnappa_pana.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.dxf_bp_pana.SuspendLayout()
        Me.ei2_pana.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'li_pana
        '
        Me.li_pana.BackColor = System.Drawing.Color.Gainsboro
        Me.li_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.li_pana.Controls.Add(Me.Label14)
        Me.li_pana.Controls.Add(Me.Button5)
        Me.li_pana.Controls.Add(Me.layer_script_sing_rb)
        Me.li_pana.Controls.Add(Me.layer_script_none_rb)
        Me.li_pana.Controls.Add(Me.Label4)
        Me.li_pana.Controls.Add(Me.layer_script_only_rb)
        Me.li_pana.Controls.Add(Me.layer_script_all_rb)
        Me.li_pana.Controls.Add(Me.Label8)
        Me.li_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.li_pana.Location = New System.Drawing.Point(0, 0)
        Me.li_pana.Name = "li_pana"
        Me.li_pana.Size = New System.Drawing.Size(235, 155)
        Me.li_pana.TabIndex = 40
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(210, 102)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(18, 22)
        Me.Label14.TabIndex = 49
        Me.Label14.Text = "?"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(154, 103)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(44, 22)
        Me.Button5.TabIndex = 48
        Me.Button5.Text = "Set"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'layer_script_sing_rb
        '
        Me.layer_script_sing_rb.AutoSize = True
        Me.layer_script_sing_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_script_sing_rb.ForeColor = System.Drawing.Color.Purple
        Me.layer_script_sing_rb.Location = New System.Drawing.Point(7, 102)
        Me.layer_script_sing_rb.Name = "layer_script_sing_rb"
        Me.layer_script_sing_rb.Size = New System.Drawing.Size(147, 22)
        Me.layer_script_sing_rb.TabIndex = 47
        Me.layer_script_sing_rb.TabStop = True
        Me.layer_script_sing_rb.Text = "Install Single Layer"
        Me.layer_script_sing_rb.UseVisualStyleBackColor = True
        '
        'layer_script_none_rb
        '
        Me.layer_script_none_rb.AutoSize = True
        Me.layer_script_none_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_script_none_rb.ForeColor = System.Drawing.Color.Crimson
        Me.layer_script_none_rb.Location = New System.Drawing.Point(7, 79)
        Me.layer_script_none_rb.Name = "layer_script_none_rb"
        Me.layer_script_none_rb.Size = New System.Drawing.Size(191, 22)
        Me.layer_script_none_rb.TabIndex = 46
        Me.layer_script_none_rb.TabStop = True
        Me.layer_script_none_rb.Text = "Do Not Install Any Layers"
        Me.layer_script_none_rb.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(210, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 22)
        Me.Label4.TabIndex = 45
        Me.Label4.Text = "?"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'layer_script_only_rb
        '
        Me.layer_script_only_rb.AutoSize = True
        Me.layer_script_only_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_script_only_rb.Location = New System.Drawing.Point(7, 56)
        Me.layer_script_only_rb.Name = "layer_script_only_rb"
        Me.layer_script_only_rb.Size = New System.Drawing.Size(184, 22)
        Me.layer_script_only_rb.TabIndex = 44
        Me.layer_script_only_rb.TabStop = True
        Me.layer_script_only_rb.Text = "Only Install Layers Used"
        Me.layer_script_only_rb.UseVisualStyleBackColor = True
        '
        'layer_script_all_rb
        '
        Me.layer_script_all_rb.AutoSize = True
        Me.layer_script_all_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_script_all_rb.Location = New System.Drawing.Point(7, 33)
        Me.layer_script_all_rb.Name = "layer_script_all_rb"
        Me.layer_script_all_rb.Size = New System.Drawing.Size(130, 22)
        Me.layer_script_all_rb.TabIndex = 43
        Me.layer_script_all_rb.TabStop = True
        Me.layer_script_all_rb.Text = "Install All Layers"
        Me.layer_script_all_rb.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(233, 17)
        Me.Label8.TabIndex = 42
        Me.Label8.Text = "Layer Installation"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(22, 226)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(156, 38)
        Me.Button8.TabIndex = 39
        Me.Button8.Text = "Close"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button11
        '
        Me.Button11.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button11.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button11.Location = New System.Drawing.Point(458, 64)
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(243, 51)
        Me.Button11.TabIndex = 44
        Me.Button11.Text = "Build DXF File"
        Me.Button11.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(93, 58)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(101, 29)
        Me.Button10.TabIndex = 43
        Me.Button10.Text = "Set Default"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(6, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(219, 16)
        Me.Label7.TabIndex = 41
        Me.Label7.Text = "Create AutoCAD Script Drawing File"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(6, 58)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(81, 29)
        Me.Button7.TabIndex = 40
        Me.Button7.Text = "Set Path"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'bs_but
        '
        Me.bs_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.bs_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bs_but.Location = New System.Drawing.Point(468, 59)
        Me.bs_but.Name = "bs_but"
        Me.bs_but.Size = New System.Drawing.Size(243, 55)
        Me.bs_but.TabIndex = 38
        Me.bs_but.Text = "Build AutoCAD Script"
        Me.bs_but.UseVisualStyleBackColor = False
        '
        'mi_pana
        '
        Me.mi_pana.BackColor = System.Drawing.Color.SeaShell
        Me.mi_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mi_pana.Controls.Add(Me.smult_tb)
        Me.mi_pana.Controls.Add(Me.Label3)
        Me.mi_pana.Controls.Add(Me.Label6)
        Me.mi_pana.Controls.Add(Me.smult_cb)
        Me.mi_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mi_pana.Location = New System.Drawing.Point(0, 155)
        Me.mi_pana.Name = "mi_pana"
        Me.mi_pana.Size = New System.Drawing.Size(235, 117)
        Me.mi_pana.TabIndex = 38
        '
        'smult_tb
        '
        Me.smult_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.smult_tb.Location = New System.Drawing.Point(106, 83)
        Me.smult_tb.MaxLength = 20
        Me.smult_tb.Name = "smult_tb"
        Me.smult_tb.Size = New System.Drawing.Size(122, 26)
        Me.smult_tb.TabIndex = 30
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(210, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 22)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "?"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(233, 21)
        Me.Label6.TabIndex = 42
        Me.Label6.Text = "Modify all Linetype and Hatch scales"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'smult_cb
        '
        Me.smult_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.smult_cb.Location = New System.Drawing.Point(3, 39)
        Me.smult_cb.Name = "smult_cb"
        Me.smult_cb.Size = New System.Drawing.Size(224, 38)
        Me.smult_cb.TabIndex = 28
        Me.smult_cb.Text = "Use Overide Scale Factor (default=0)"
        Me.smult_cb.UseVisualStyleBackColor = True
        '
        'sofd
        '
        Me.sofd.FileName = "OpenFileDialog1"
        '
        'tabc
        '
        Me.tabc.Controls.Add(Me.TabPage1)
        Me.tabc.Controls.Add(Me.TabPage2)
        Me.tabc.Controls.Add(Me.TabPage3)
        Me.tabc.Dock = System.Windows.Forms.DockStyle.Top
        Me.tabc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabc.Location = New System.Drawing.Point(0, 0)
        Me.tabc.Name = "tabc"
        Me.tabc.SelectedIndex = 0
        Me.tabc.Size = New System.Drawing.Size(727, 149)
        Me.tabc.TabIndex = 43
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Thistle
        Me.TabPage1.Controls.Add(Me.Label20)
        Me.TabPage1.Controls.Add(Me.Button9)
        Me.TabPage1.Controls.Add(Me.script_path_lab)
        Me.TabPage1.Controls.Add(Me.Label5)
        Me.TabPage1.Controls.Add(Me.Label7)
        Me.TabPage1.Controls.Add(Me.Button10)
        Me.TabPage1.Controls.Add(Me.bs_but)
        Me.TabPage1.Controls.Add(Me.Button7)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(719, 120)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Export AutoCAD Script"
        '
        'Label20
        '
        Me.Label20.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label20.Location = New System.Drawing.Point(694, 4)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(18, 22)
        Me.Label20.TabIndex = 47
        Me.Label20.Text = "?"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.SystemColors.ControlLight
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(602, 3)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(88, 25)
        Me.Button9.TabIndex = 46
        Me.Button9.Text = "Create Macro"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'script_path_lab
        '
        Me.script_path_lab.Location = New System.Drawing.Point(6, 31)
        Me.script_path_lab.MaxLength = 600
        Me.script_path_lab.Name = "script_path_lab"
        Me.script_path_lab.ReadOnly = True
        Me.script_path_lab.Size = New System.Drawing.Size(704, 22)
        Me.script_path_lab.TabIndex = 45
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(197, 62)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 22)
        Me.Label5.TabIndex = 44
        Me.Label5.Text = "?"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage2.Controls.Add(Me.dxf_path_lab)
        Me.TabPage2.Controls.Add(Me.Label9)
        Me.TabPage2.Controls.Add(Me.Button11)
        Me.TabPage2.Controls.Add(Me.Label2)
        Me.TabPage2.Controls.Add(Me.Button2)
        Me.TabPage2.Controls.Add(Me.Button4)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(719, 120)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Export DXF File"
        '
        'dxf_path_lab
        '
        Me.dxf_path_lab.Location = New System.Drawing.Point(6, 34)
        Me.dxf_path_lab.MaxLength = 600
        Me.dxf_path_lab.Name = "dxf_path_lab"
        Me.dxf_path_lab.ReadOnly = True
        Me.dxf_path_lab.Size = New System.Drawing.Size(695, 22)
        Me.dxf_path_lab.TabIndex = 52
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(200, 66)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(18, 22)
        Me.Label9.TabIndex = 51
        Me.Label9.Text = "?"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 16)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Create DXF Drawing File"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(93, 63)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(101, 29)
        Me.Button2.TabIndex = 50
        Me.Button2.Text = "Set Default"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(6, 63)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(81, 29)
        Me.Button4.TabIndex = 47
        Me.Button4.Text = "Set Path"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.LightYellow
        Me.TabPage3.Controls.Add(Me.ild_cb)
        Me.TabPage3.Controls.Add(Me.Button3)
        Me.TabPage3.Controls.Add(Me.Button1)
        Me.TabPage3.Location = New System.Drawing.Point(4, 25)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Size = New System.Drawing.Size(719, 120)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "Export Layers"
        '
        'ild_cb
        '
        Me.ild_cb.AutoSize = True
        Me.ild_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ild_cb.Location = New System.Drawing.Point(261, 43)
        Me.ild_cb.Name = "ild_cb"
        Me.ild_cb.Size = New System.Drawing.Size(184, 20)
        Me.ild_cb.TabIndex = 46
        Me.ild_cb.Text = "Include Layer Descriptions"
        Me.ild_cb.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(489, 33)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(170, 38)
        Me.Button3.TabIndex = 45
        Me.Button3.Text = "Export Layer List to File"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(52, 33)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(170, 38)
        Me.Button1.TabIndex = 44
        Me.Button1.Text = "Export Layer List to Clipboard"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(162, 64)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(18, 22)
        Me.Label16.TabIndex = 48
        Me.Label16.Text = "?"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(265, 4)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(18, 22)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "?"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mtext_cb
        '
        Me.mtext_cb.AutoSize = True
        Me.mtext_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtext_cb.Location = New System.Drawing.Point(8, 3)
        Me.mtext_cb.Name = "mtext_cb"
        Me.mtext_cb.Size = New System.Drawing.Size(169, 22)
        Me.mtext_cb.TabIndex = 46
        Me.mtext_cb.Text = "Draw Text as MTEXT"
        Me.mtext_cb.UseVisualStyleBackColor = True
        '
        'mepa
        '
        Me.mepa.BackColor = System.Drawing.Color.WhiteSmoke
        Me.mepa.Controls.Add(Me.ei_pana)
        Me.mepa.Controls.Add(Me.Panel2)
        Me.mepa.Controls.Add(Me.Panel1)
        Me.mepa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mepa.Location = New System.Drawing.Point(0, 149)
        Me.mepa.Name = "mepa"
        Me.mepa.Size = New System.Drawing.Size(727, 272)
        Me.mepa.TabIndex = 44
        '
        'ei_pana
        '
        Me.ei_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ei_pana.Controls.Add(Me.mbtext_cb)
        Me.ei_pana.Controls.Add(Me.Label23)
        Me.ei_pana.Controls.Add(Me.Button13)
        Me.ei_pana.Controls.Add(Me.rpa_cb_help)
        Me.ei_pana.Controls.Add(Me.rpa_cb_layer)
        Me.ei_pana.Controls.Add(Me.Label22)
        Me.ei_pana.Controls.Add(Me.Button12)
        Me.ei_pana.Controls.Add(Me.rpa_cb)
        Me.ei_pana.Controls.Add(Me.sketch_cb)
        Me.ei_pana.Controls.Add(Me.osnappa_pana)
        Me.ei_pana.Controls.Add(Me.Button6)
        Me.ei_pana.Controls.Add(Me.Label11)
        Me.ei_pana.Controls.Add(Me.annon_cb)
        Me.ei_pana.Controls.Add(Me.Label13)
        Me.ei_pana.Controls.Add(Me.photo_cb)
        Me.ei_pana.Controls.Add(Me.Label12)
        Me.ei_pana.Controls.Add(Me.spline_cb)
        Me.ei_pana.Controls.Add(Me.Label1)
        Me.ei_pana.Controls.Add(Me.sOutline_cb)
        Me.ei_pana.Controls.Add(Me.mtext_cb)
        Me.ei_pana.Controls.Add(Me.Label10)
        Me.ei_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ei_pana.Location = New System.Drawing.Point(235, 0)
        Me.ei_pana.Name = "ei_pana"
        Me.ei_pana.Size = New System.Drawing.Size(298, 272)
        Me.ei_pana.TabIndex = 53
        '
        'mbtext_cb
        '
        Me.mbtext_cb.AutoSize = True
        Me.mbtext_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mbtext_cb.Location = New System.Drawing.Point(8, 26)
        Me.mbtext_cb.Name = "mbtext_cb"
        Me.mbtext_cb.Size = New System.Drawing.Size(249, 22)
        Me.mbtext_cb.TabIndex = 71
        Me.mbtext_cb.Text = "Use MTEXT Background for DXF"
        Me.mbtext_cb.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label23.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(265, 27)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(18, 22)
        Me.Label23.TabIndex = 70
        Me.Label23.Text = "?"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button13
        '
        Me.Button13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button13.Location = New System.Drawing.Point(180, 125)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(69, 22)
        Me.Button13.TabIndex = 69
        Me.Button13.Text = "Set layer"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'rpa_cb_help
        '
        Me.rpa_cb_help.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.rpa_cb_help.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rpa_cb_help.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpa_cb_help.Location = New System.Drawing.Point(265, 206)
        Me.rpa_cb_help.Name = "rpa_cb_help"
        Me.rpa_cb_help.Size = New System.Drawing.Size(18, 22)
        Me.rpa_cb_help.TabIndex = 68
        Me.rpa_cb_help.Text = "?"
        Me.rpa_cb_help.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rpa_cb_layer
        '
        Me.rpa_cb_layer.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpa_cb_layer.Location = New System.Drawing.Point(180, 206)
        Me.rpa_cb_layer.Name = "rpa_cb_layer"
        Me.rpa_cb_layer.Size = New System.Drawing.Size(69, 22)
        Me.rpa_cb_layer.TabIndex = 67
        Me.rpa_cb_layer.Text = "Set layer"
        Me.rpa_cb_layer.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(265, 179)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(18, 22)
        Me.Label22.TabIndex = 66
        Me.Label22.Text = "?"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button12
        '
        Me.Button12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button12.Location = New System.Drawing.Point(180, 179)
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(69, 22)
        Me.Button12.TabIndex = 65
        Me.Button12.Text = "Set layer"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'rpa_cb
        '
        Me.rpa_cb.AutoSize = True
        Me.rpa_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rpa_cb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.rpa_cb.Location = New System.Drawing.Point(8, 206)
        Me.rpa_cb.Name = "rpa_cb"
        Me.rpa_cb.Size = New System.Drawing.Size(170, 22)
        Me.rpa_cb.TabIndex = 64
        Me.rpa_cb.Text = "Draw RPA Limit Lines"
        Me.rpa_cb.UseVisualStyleBackColor = True
        '
        'sketch_cb
        '
        Me.sketch_cb.AutoSize = True
        Me.sketch_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sketch_cb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.sketch_cb.Location = New System.Drawing.Point(8, 179)
        Me.sketch_cb.Name = "sketch_cb"
        Me.sketch_cb.Size = New System.Drawing.Size(151, 22)
        Me.sketch_cb.TabIndex = 63
        Me.sketch_cb.Text = "Draw Sketch Lines"
        Me.sketch_cb.UseVisualStyleBackColor = True
        '
        'osnappa_pana
        '
        Me.osnappa_pana.BackColor = System.Drawing.Color.Honeydew
        Me.osnappa_pana.Controls.Add(Me.osnap_lab)
        Me.osnappa_pana.Controls.Add(Me.osnap_cb)
        Me.osnappa_pana.Controls.Add(Me.Label21)
        Me.osnappa_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.osnappa_pana.Location = New System.Drawing.Point(0, 238)
        Me.osnappa_pana.Name = "osnappa_pana"
        Me.osnappa_pana.Size = New System.Drawing.Size(296, 32)
        Me.osnappa_pana.TabIndex = 62
        '
        'osnap_lab
        '
        Me.osnap_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.osnap_lab.Location = New System.Drawing.Point(180, 6)
        Me.osnap_lab.Name = "osnap_lab"
        Me.osnap_lab.Size = New System.Drawing.Size(69, 22)
        Me.osnap_lab.TabIndex = 64
        Me.osnap_lab.Text = "544"
        Me.osnap_lab.UseVisualStyleBackColor = True
        '
        'osnap_cb
        '
        Me.osnap_cb.AutoSize = True
        Me.osnap_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.osnap_cb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.osnap_cb.Location = New System.Drawing.Point(8, 6)
        Me.osnap_cb.Name = "osnap_cb"
        Me.osnap_cb.Size = New System.Drawing.Size(134, 22)
        Me.osnap_cb.TabIndex = 63
        Me.osnap_cb.Text = "Set Object Snap"
        Me.osnap_cb.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label21.Location = New System.Drawing.Point(265, 7)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(18, 22)
        Me.Label21.TabIndex = 62
        Me.Label21.Text = "?"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(180, 152)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(69, 22)
        Me.Button6.TabIndex = 61
        Me.Button6.Text = "Set layer"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(265, 73)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 22)
        Me.Label11.TabIndex = 55
        Me.Label11.Text = "?"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'annon_cb
        '
        Me.annon_cb.AutoSize = True
        Me.annon_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.annon_cb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.annon_cb.Location = New System.Drawing.Point(8, 152)
        Me.annon_cb.Name = "annon_cb"
        Me.annon_cb.Size = New System.Drawing.Size(136, 22)
        Me.annon_cb.TabIndex = 60
        Me.annon_cb.Text = "Draw Annotation"
        Me.annon_cb.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(265, 152)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 22)
        Me.Label13.TabIndex = 59
        Me.Label13.Text = "?"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'photo_cb
        '
        Me.photo_cb.AutoSize = True
        Me.photo_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.photo_cb.ForeColor = System.Drawing.SystemColors.ControlText
        Me.photo_cb.Location = New System.Drawing.Point(8, 125)
        Me.photo_cb.Name = "photo_cb"
        Me.photo_cb.Size = New System.Drawing.Size(165, 22)
        Me.photo_cb.TabIndex = 58
        Me.photo_cb.Text = "Draw Photo Markers"
        Me.photo_cb.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(265, 125)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 22)
        Me.Label12.TabIndex = 57
        Me.Label12.Text = "?"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'spline_cb
        '
        Me.spline_cb.AutoSize = True
        Me.spline_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.spline_cb.Location = New System.Drawing.Point(8, 72)
        Me.spline_cb.Name = "spline_cb"
        Me.spline_cb.Size = New System.Drawing.Size(248, 22)
        Me.spline_cb.TabIndex = 56
        Me.spline_cb.Text = "Draw Closed Polylines as Splines"
        Me.spline_cb.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(265, 50)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 22)
        Me.Label1.TabIndex = 54
        Me.Label1.Text = "?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'sOutline_cb
        '
        Me.sOutline_cb.AutoSize = True
        Me.sOutline_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sOutline_cb.Location = New System.Drawing.Point(8, 49)
        Me.sOutline_cb.Name = "sOutline_cb"
        Me.sOutline_cb.Size = New System.Drawing.Size(161, 22)
        Me.sOutline_cb.TabIndex = 53
        Me.sOutline_cb.Text = "Hide Symbol Outline"
        Me.sOutline_cb.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dxf_bp_pana)
        Me.Panel2.Controls.Add(Me.ei2_pana)
        Me.Panel2.Controls.Add(Me.Button8)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(533, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(194, 272)
        Me.Panel2.TabIndex = 57
        '
        'dxf_bp_pana
        '
        Me.dxf_bp_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dxf_bp_pana.Controls.Add(Me.Label18)
        Me.dxf_bp_pana.Controls.Add(Me.dxf_t1_rb)
        Me.dxf_bp_pana.Controls.Add(Me.dxf_0_rb)
        Me.dxf_bp_pana.Controls.Add(Me.Label19)
        Me.dxf_bp_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.dxf_bp_pana.Location = New System.Drawing.Point(0, 134)
        Me.dxf_bp_pana.Name = "dxf_bp_pana"
        Me.dxf_bp_pana.Size = New System.Drawing.Size(194, 84)
        Me.dxf_bp_pana.TabIndex = 55
        '
        'Label18
        '
        Me.Label18.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.Location = New System.Drawing.Point(0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(192, 20)
        Me.Label18.TabIndex = 53
        Me.Label18.Text = "DXF Basepoint"
        '
        'dxf_t1_rb
        '
        Me.dxf_t1_rb.AutoSize = True
        Me.dxf_t1_rb.Checked = True
        Me.dxf_t1_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dxf_t1_rb.Location = New System.Drawing.Point(10, 23)
        Me.dxf_t1_rb.Name = "dxf_t1_rb"
        Me.dxf_t1_rb.Size = New System.Drawing.Size(102, 22)
        Me.dxf_t1_rb.TabIndex = 51
        Me.dxf_t1_rb.TabStop = True
        Me.dxf_t1_rb.Text = "First Object"
        Me.dxf_t1_rb.UseVisualStyleBackColor = True
        '
        'dxf_0_rb
        '
        Me.dxf_0_rb.AutoSize = True
        Me.dxf_0_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dxf_0_rb.Location = New System.Drawing.Point(10, 48)
        Me.dxf_0_rb.Name = "dxf_0_rb"
        Me.dxf_0_rb.Size = New System.Drawing.Size(93, 22)
        Me.dxf_0_rb.TabIndex = 49
        Me.dxf_0_rb.Text = "Zero 0,0,0"
        Me.dxf_0_rb.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.Location = New System.Drawing.Point(162, 49)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(18, 22)
        Me.Label19.TabIndex = 48
        Me.Label19.Text = "?"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ei2_pana
        '
        Me.ei2_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ei2_pana.Controls.Add(Me.none_rb)
        Me.ei2_pana.Controls.Add(Me.Label17)
        Me.ei2_pana.Controls.Add(Me.all_cb)
        Me.ei2_pana.Controls.Add(Me.marked_rb)
        Me.ei2_pana.Controls.Add(Me.Label16)
        Me.ei2_pana.Controls.Add(Me.screen_rb)
        Me.ei2_pana.Controls.Add(Me.Label15)
        Me.ei2_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.ei2_pana.Location = New System.Drawing.Point(0, 0)
        Me.ei2_pana.Name = "ei2_pana"
        Me.ei2_pana.Size = New System.Drawing.Size(194, 134)
        Me.ei2_pana.TabIndex = 54
        '
        'none_rb
        '
        Me.none_rb.AutoSize = True
        Me.none_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.none_rb.Location = New System.Drawing.Point(10, 23)
        Me.none_rb.Name = "none_rb"
        Me.none_rb.Size = New System.Drawing.Size(104, 22)
        Me.none_rb.TabIndex = 54
        Me.none_rb.Text = "NO Objects"
        Me.none_rb.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(0, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(192, 17)
        Me.Label17.TabIndex = 53
        Me.Label17.Text = "Export"
        '
        'all_cb
        '
        Me.all_cb.AutoSize = True
        Me.all_cb.Checked = True
        Me.all_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.all_cb.Location = New System.Drawing.Point(10, 44)
        Me.all_cb.Name = "all_cb"
        Me.all_cb.Size = New System.Drawing.Size(106, 22)
        Me.all_cb.TabIndex = 51
        Me.all_cb.TabStop = True
        Me.all_cb.Text = "ALL Objects"
        Me.all_cb.UseVisualStyleBackColor = True
        '
        'marked_rb
        '
        Me.marked_rb.AutoSize = True
        Me.marked_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.marked_rb.Location = New System.Drawing.Point(10, 65)
        Me.marked_rb.Name = "marked_rb"
        Me.marked_rb.Size = New System.Drawing.Size(145, 22)
        Me.marked_rb.TabIndex = 49
        Me.marked_rb.Text = "MARKED Objects"
        Me.marked_rb.UseVisualStyleBackColor = True
        '
        'screen_rb
        '
        Me.screen_rb.AutoSize = True
        Me.screen_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.screen_rb.Location = New System.Drawing.Point(10, 86)
        Me.screen_rb.Name = "screen_rb"
        Me.screen_rb.Size = New System.Drawing.Size(144, 22)
        Me.screen_rb.TabIndex = 50
        Me.screen_rb.Text = "SCREEN Objects"
        Me.screen_rb.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(162, 89)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(18, 22)
        Me.Label15.TabIndex = 52
        Me.Label15.Text = "?"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.mi_pana)
        Me.Panel1.Controls.Add(Me.li_pana)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(235, 272)
        Me.Panel1.TabIndex = 56
        '
        'cad_export
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(727, 421)
        Me.Controls.Add(Me.mepa)
        Me.Controls.Add(Me.tabc)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cad_export"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export to CAD"
        Me.li_pana.ResumeLayout(False)
        Me.li_pana.PerformLayout()
        Me.mi_pana.ResumeLayout(False)
        Me.mi_pana.PerformLayout()
        Me.tabc.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.mepa.ResumeLayout(False)
        Me.ei_pana.ResumeLayout(False)
        Me.ei_pana.PerformLayout()
        Me.osnappa_pana.ResumeLayout(False)
        Me.osnappa_pana.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.dxf_bp_pana.ResumeLayout(False)
        Me.dxf_bp_pana.PerformLayout()
        Me.ei2_pana.ResumeLayout(False)
        Me.ei2_pana.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
