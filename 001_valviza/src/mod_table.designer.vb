Partial Class mod_table
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.bot_pana = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.q3 = New System.Windows.Forms.Label()
        Me.md_rb = New System.Windows.Forms.CheckBox()
        Me.dpf_tb = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dt_lab = New System.Windows.Forms.Label()
        Me.id_tb = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.tb_tb = New System.Windows.Forms.TextBox()
        Me.etb_tb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.okbut = New System.Windows.Forms.Button()
        Me.canbut = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.edit_pana = New System.Windows.Forms.Panel()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.md_but = New System.Windows.Forms.Button()
        Me.mu_but = New System.Windows.Forms.Button()
        Me.de_but = New System.Windows.Forms.Button()
        Me.ani_but = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.sr_but = New System.Windows.Forms.Button()
        Me.tt_top_pana = New System.Windows.Forms.Panel()
        Me.table_lab = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.add_nt_but = New System.Windows.Forms.Button()
        Me.main_top_pana = New System.Windows.Forms.Panel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.edit_top_pana = New System.Windows.Forms.Panel()
        Me.ed_inf_lab = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.column_cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YesNoColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Value0Or1ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Value13ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValueColumnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MoveColumnLeftToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveColumnRightToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetColumnTypeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TextToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YesOrNoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.Value0Or1ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Value12Or3ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AnyValueToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.maths_cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripMenuItem()
        Me.DivisionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.row_cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmallToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediumToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LargeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtraLargeToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripMenuItem()
        Me.SmallToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MediumToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.LargeToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExtraLargeToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ONToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OFFToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.SetSectionHeaderLinkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ONToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.OFFToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.bot_pana.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.edit_pana.SuspendLayout()
        Me.tt_top_pana.SuspendLayout()
        Me.main_top_pana.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.edit_top_pana.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.column_cms.SuspendLayout()
        Me.maths_cms.SuspendLayout()
        Me.row_cms.SuspendLayout()
        Me.SuspendLayout()
        '
        'bot_pana
        '
        Me.bot_pana.BackColor = System.Drawing.Color.AliceBlue
        Me.bot_pana.Controls.Add(Me.Panel2)
        Me.bot_pana.Controls.Add(Me.okbut)
        Me.bot_pana.Controls.Add(Me.canbut)
        Me.bot_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.bot_pana.Location = New System.Drawing.Point(0, 472)
        Me.bot_pana.Name = "bot_pana"
        Me.bot_pana.Size = New System.Drawing.Size(939, 59)
        Me.bot_pana.TabIndex = 47
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dpf_tb)
        Me.Panel2.Controls.Add(Me.id_tb)
        Me.Panel2.Controls.Add(Me.tb_tb)
        Me.Panel2.Controls.Add(Me.etb_tb)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.q3)
        Me.Panel2.Controls.Add(Me.md_rb)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.dt_lab)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(91, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(736, 59)
        Me.Panel2.TabIndex = 49
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(51, 11)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Grid Column Title:"
        '
        'q3
        '
        Me.q3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.q3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.q3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.q3.Location = New System.Drawing.Point(630, 32)
        Me.q3.Name = "q3"
        Me.q3.Size = New System.Drawing.Size(18, 22)
        Me.q3.TabIndex = 48
        Me.q3.Text = "?"
        Me.q3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'md_rb
        '
        Me.md_rb.AutoSize = True
        Me.md_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.md_rb.Location = New System.Drawing.Point(528, 9)
        Me.md_rb.Name = "md_rb"
        Me.md_rb.Size = New System.Drawing.Size(102, 17)
        Me.md_rb.TabIndex = 15
        Me.md_rb.Text = "Mandatory Data"
        Me.md_rb.UseVisualStyleBackColor = True
        '
        'dpf_tb
        '
        Me.dpf_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dpf_tb.Location = New System.Drawing.Point(357, 34)
        Me.dpf_tb.MaxLength = 199
        Me.dpf_tb.Name = "dpf_tb"
        Me.dpf_tb.Size = New System.Drawing.Size(269, 20)
        Me.dpf_tb.TabIndex = 46
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(284, 10)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 17
        Me.Label2.Text = "System Name:"
        '
        'dt_lab
        '
        Me.dt_lab.AutoSize = True
        Me.dt_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dt_lab.Location = New System.Drawing.Point(292, 38)
        Me.dt_lab.Name = "dt_lab"
        Me.dt_lab.Size = New System.Drawing.Size(68, 13)
        Me.dt_lab.TabIndex = 47
        Me.dt_lab.Text = "Default Text:"
        '
        'id_tb
        '
        Me.id_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.id_tb.Location = New System.Drawing.Point(357, 8)
        Me.id_tb.MaxLength = 50
        Me.id_tb.Name = "id_tb"
        Me.id_tb.Size = New System.Drawing.Size(132, 20)
        Me.id_tb.TabIndex = 16
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(630, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(18, 22)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "?"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'tb_tb
        '
        Me.tb_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tb_tb.Location = New System.Drawing.Point(139, 8)
        Me.tb_tb.MaxLength = 50
        Me.tb_tb.Name = "tb_tb"
        Me.tb_tb.Size = New System.Drawing.Size(132, 20)
        Me.tb_tb.TabIndex = 14
        '
        'etb_tb
        '
        Me.etb_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.etb_tb.Location = New System.Drawing.Point(139, 34)
        Me.etb_tb.MaxLength = 50
        Me.etb_tb.Name = "etb_tb"
        Me.etb_tb.Size = New System.Drawing.Size(132, 20)
        Me.etb_tb.TabIndex = 18
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(53, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 13)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Edit Screen Title:"
        '
        'okbut
        '
        Me.okbut.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.okbut.Dock = System.Windows.Forms.DockStyle.Right
        Me.okbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okbut.Location = New System.Drawing.Point(827, 0)
        Me.okbut.Name = "okbut"
        Me.okbut.Size = New System.Drawing.Size(112, 59)
        Me.okbut.TabIndex = 2
        Me.okbut.Text = "OK"
        Me.okbut.UseVisualStyleBackColor = False
        '
        'canbut
        '
        Me.canbut.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.canbut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.canbut.Dock = System.Windows.Forms.DockStyle.Left
        Me.canbut.Location = New System.Drawing.Point(0, 0)
        Me.canbut.Name = "canbut"
        Me.canbut.Size = New System.Drawing.Size(91, 59)
        Me.canbut.TabIndex = 3
        Me.canbut.Text = "Cancel"
        Me.canbut.UseVisualStyleBackColor = False
        '
        'Button17
        '
        Me.Button17.BackColor = System.Drawing.Color.Red
        Me.Button17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button17.Location = New System.Drawing.Point(46, 194)
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(53, 27)
        Me.Button17.TabIndex = 55
        Me.Button17.Text = "Toggle Export"
        Me.Button17.UseVisualStyleBackColor = False
        Me.Button17.Visible = False
        '
        'flp
        '
        Me.flp.AutoScroll = True
        Me.flp.BackColor = System.Drawing.Color.Silver
        Me.flp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flp.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flp.Location = New System.Drawing.Point(0, 0)
        Me.flp.Margin = New System.Windows.Forms.Padding(0)
        Me.flp.Name = "flp"
        Me.flp.Size = New System.Drawing.Size(827, 354)
        Me.flp.TabIndex = 56
        Me.flp.WrapContents = False
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.flp)
        Me.Panel4.Controls.Add(Me.edit_pana)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(0, 118)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(939, 354)
        Me.Panel4.TabIndex = 57
        '
        'edit_pana
        '
        Me.edit_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.edit_pana.Controls.Add(Me.Button17)
        Me.edit_pana.Controls.Add(Me.Button7)
        Me.edit_pana.Controls.Add(Me.Button1)
        Me.edit_pana.Controls.Add(Me.Button4)
        Me.edit_pana.Controls.Add(Me.Button3)
        Me.edit_pana.Controls.Add(Me.md_but)
        Me.edit_pana.Controls.Add(Me.mu_but)
        Me.edit_pana.Controls.Add(Me.de_but)
        Me.edit_pana.Controls.Add(Me.ani_but)
        Me.edit_pana.Controls.Add(Me.Button9)
        Me.edit_pana.Dock = System.Windows.Forms.DockStyle.Right
        Me.edit_pana.Location = New System.Drawing.Point(827, 0)
        Me.edit_pana.Name = "edit_pana"
        Me.edit_pana.Size = New System.Drawing.Size(112, 354)
        Me.edit_pana.TabIndex = 57
        '
        'Button7
        '
        Me.Button7.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.Button7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(0, 83)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(110, 39)
        Me.Button7.TabIndex = 50
        Me.Button7.Text = "Add Group"
        Me.Button7.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.LightCyan
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(0, 50)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(110, 33)
        Me.Button1.TabIndex = 47
        Me.Button1.Text = "Add Section"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(0, 289)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(110, 27)
        Me.Button4.TabIndex = 46
        Me.Button4.Text = "Cancel"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(0, 316)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(110, 36)
        Me.Button3.TabIndex = 45
        Me.Button3.Text = "OK"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'md_but
        '
        Me.md_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.md_but.Image = My.Resources.Resources.down_object1
        Me.md_but.Location = New System.Drawing.Point(4, 167)
        Me.md_but.Name = "md_but"
        Me.md_but.Size = New System.Drawing.Size(105, 26)
        Me.md_but.TabIndex = 36
        Me.md_but.UseVisualStyleBackColor = True
        '
        'mu_but
        '
        Me.mu_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mu_but.Image = My.Resources.Resources.up_object1
        Me.mu_but.Location = New System.Drawing.Point(4, 141)
        Me.mu_but.Name = "mu_but"
        Me.mu_but.Size = New System.Drawing.Size(105, 26)
        Me.mu_but.TabIndex = 35
        Me.mu_but.UseVisualStyleBackColor = True
        '
        'de_but
        '
        Me.de_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.de_but.Location = New System.Drawing.Point(4, 217)
        Me.de_but.Name = "de_but"
        Me.de_but.Size = New System.Drawing.Size(105, 32)
        Me.de_but.TabIndex = 34
        Me.de_but.Text = "Delete"
        Me.de_but.UseVisualStyleBackColor = True
        '
        'ani_but
        '
        Me.ani_but.BackColor = System.Drawing.Color.PaleGreen
        Me.ani_but.Dock = System.Windows.Forms.DockStyle.Top
        Me.ani_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ani_but.Location = New System.Drawing.Point(0, 0)
        Me.ani_but.Name = "ani_but"
        Me.ani_but.Size = New System.Drawing.Size(110, 50)
        Me.ani_but.TabIndex = 32
        Me.ani_but.Text = "Add New Row"
        Me.ani_but.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(4, 253)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(105, 32)
        Me.Button9.TabIndex = 40
        Me.Button9.Text = "Delete  All"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'sr_but
        '
        Me.sr_but.BackColor = System.Drawing.Color.Ivory
        Me.sr_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.sr_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sr_but.Location = New System.Drawing.Point(800, 0)
        Me.sr_but.Name = "sr_but"
        Me.sr_but.Size = New System.Drawing.Size(137, 73)
        Me.sr_but.TabIndex = 42
        Me.sr_but.Text = "Set Result Rules"
        Me.sr_but.UseVisualStyleBackColor = False
        '
        'tt_top_pana
        '
        Me.tt_top_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tt_top_pana.Controls.Add(Me.table_lab)
        Me.tt_top_pana.Controls.Add(Me.Button2)
        Me.tt_top_pana.Controls.Add(Me.Button19)
        Me.tt_top_pana.Controls.Add(Me.Button8)
        Me.tt_top_pana.Controls.Add(Me.Button5)
        Me.tt_top_pana.Controls.Add(Me.add_nt_but)
        Me.tt_top_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tt_top_pana.Location = New System.Drawing.Point(0, 0)
        Me.tt_top_pana.Name = "tt_top_pana"
        Me.tt_top_pana.Size = New System.Drawing.Size(937, 41)
        Me.tt_top_pana.TabIndex = 58
        '
        'table_lab
        '
        Me.table_lab.BackColor = System.Drawing.Color.Cornsilk
        Me.table_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.table_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.table_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.table_lab.Location = New System.Drawing.Point(57, 0)
        Me.table_lab.Name = "table_lab"
        Me.table_lab.Size = New System.Drawing.Size(605, 39)
        Me.table_lab.TabIndex = 49
        Me.table_lab.Text = "System Name:"
        Me.table_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(662, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(60, 39)
        Me.Button2.TabIndex = 50
        Me.Button2.Text = "Select Table"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button19
        '
        Me.Button19.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button19.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button19.Location = New System.Drawing.Point(722, 0)
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(58, 39)
        Me.Button19.TabIndex = 48
        Me.Button19.Text = "Rename"
        Me.Button19.UseVisualStyleBackColor = False
        '
        'Button8
        '
        Me.Button8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(780, 0)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(50, 39)
        Me.Button8.TabIndex = 47
        Me.Button8.Text = "Delete Table"
        Me.Button8.UseVisualStyleBackColor = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.PaleGreen
        Me.Button5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(830, 0)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(105, 39)
        Me.Button5.TabIndex = 46
        Me.Button5.Text = "Edit"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'add_nt_but
        '
        Me.add_nt_but.BackColor = System.Drawing.Color.YellowGreen
        Me.add_nt_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.add_nt_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.add_nt_but.Location = New System.Drawing.Point(0, 0)
        Me.add_nt_but.Name = "add_nt_but"
        Me.add_nt_but.Size = New System.Drawing.Size(57, 39)
        Me.add_nt_but.TabIndex = 33
        Me.add_nt_but.Text = "Add Table"
        Me.add_nt_but.UseVisualStyleBackColor = False
        '
        'main_top_pana
        '
        Me.main_top_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.main_top_pana.Controls.Add(Me.Panel6)
        Me.main_top_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.main_top_pana.Location = New System.Drawing.Point(0, 0)
        Me.main_top_pana.Name = "main_top_pana"
        Me.main_top_pana.Size = New System.Drawing.Size(939, 43)
        Me.main_top_pana.TabIndex = 59
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.tt_top_pana)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(937, 41)
        Me.Panel6.TabIndex = 1
        '
        'edit_top_pana
        '
        Me.edit_top_pana.BackColor = System.Drawing.Color.Silver
        Me.edit_top_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.edit_top_pana.Controls.Add(Me.ed_inf_lab)
        Me.edit_top_pana.Controls.Add(Me.GroupBox3)
        Me.edit_top_pana.Controls.Add(Me.GroupBox2)
        Me.edit_top_pana.Controls.Add(Me.GroupBox1)
        Me.edit_top_pana.Controls.Add(Me.sr_but)
        Me.edit_top_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.edit_top_pana.Location = New System.Drawing.Point(0, 43)
        Me.edit_top_pana.Name = "edit_top_pana"
        Me.edit_top_pana.Size = New System.Drawing.Size(939, 75)
        Me.edit_top_pana.TabIndex = 60
        '
        'ed_inf_lab
        '
        Me.ed_inf_lab.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ed_inf_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ed_inf_lab.Dock = System.Windows.Forms.DockStyle.Left
        Me.ed_inf_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ed_inf_lab.Location = New System.Drawing.Point(0, 0)
        Me.ed_inf_lab.Name = "ed_inf_lab"
        Me.ed_inf_lab.Size = New System.Drawing.Size(235, 73)
        Me.ed_inf_lab.TabIndex = 16
        Me.ed_inf_lab.Text = "Grid Column Title:"
        Me.ed_inf_lab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GroupBox3
        '
        Me.GroupBox3.BackColor = System.Drawing.Color.Silver
        Me.GroupBox3.Controls.Add(Me.Button18)
        Me.GroupBox3.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox3.Location = New System.Drawing.Point(266, 0)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(158, 73)
        Me.GroupBox3.TabIndex = 56
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Cell"
        '
        'Button18
        '
        Me.Button18.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button18.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button18.Location = New System.Drawing.Point(3, 16)
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(152, 54)
        Me.Button18.TabIndex = 55
        Me.Button18.Text = "Set Cell Math Operation"
        Me.Button18.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.Color.Silver
        Me.GroupBox2.Controls.Add(Me.Button6)
        Me.GroupBox2.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(424, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(145, 73)
        Me.GroupBox2.TabIndex = 55
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Row"
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(3, 16)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(139, 54)
        Me.Button6.TabIndex = 54
        Me.Button6.Text = "Row Commands..."
        Me.Button6.UseVisualStyleBackColor = False
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.Color.Silver
        Me.GroupBox1.Controls.Add(Me.Button16)
        Me.GroupBox1.Controls.Add(Me.Button10)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Right
        Me.GroupBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(569, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(231, 73)
        Me.GroupBox1.TabIndex = 54
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Column"
        '
        'Button16
        '
        Me.Button16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button16.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button16.Location = New System.Drawing.Point(3, 16)
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(120, 54)
        Me.Button16.TabIndex = 53
        Me.Button16.Text = "Column Commands ..."
        Me.Button16.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button10.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(128, 16)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(100, 54)
        Me.Button10.TabIndex = 44
        Me.Button10.Text = "Set Column Width"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'column_cms
        '
        Me.column_cms.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.column_cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripSeparator1, Me.ToolStripMenuItem2, Me.ToolStripSeparator2, Me.ToolStripMenuItem3, Me.ToolStripSeparator3, Me.ToolStripMenuItem4, Me.ToolStripSeparator4, Me.MoveColumnLeftToolStripMenuItem, Me.MoveColumnRightToolStripMenuItem, Me.ToolStripSeparator8, Me.SetColumnTypeToolStripMenuItem})
        Me.column_cms.Name = "source_cms"
        Me.column_cms.Size = New System.Drawing.Size(309, 272)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextColumnToolStripMenuItem, Me.YesNoColumnToolStripMenuItem, Me.Value0Or1ToolStripMenuItem, Me.Value13ToolStripMenuItem, Me.ValueColumnToolStripMenuItem})
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(308, 34)
        Me.ToolStripMenuItem1.Text = "Add New Column"
        '
        'TextColumnToolStripMenuItem
        '
        Me.TextColumnToolStripMenuItem.Name = "TextColumnToolStripMenuItem"
        Me.TextColumnToolStripMenuItem.Size = New System.Drawing.Size(217, 34)
        Me.TextColumnToolStripMenuItem.Text = "Text"
        '
        'YesNoColumnToolStripMenuItem
        '
        Me.YesNoColumnToolStripMenuItem.Name = "YesNoColumnToolStripMenuItem"
        Me.YesNoColumnToolStripMenuItem.Size = New System.Drawing.Size(217, 34)
        Me.YesNoColumnToolStripMenuItem.Text = "Yes or No"
        '
        'Value0Or1ToolStripMenuItem
        '
        Me.Value0Or1ToolStripMenuItem.Name = "Value0Or1ToolStripMenuItem"
        Me.Value0Or1ToolStripMenuItem.Size = New System.Drawing.Size(217, 34)
        Me.Value0Or1ToolStripMenuItem.Text = "Value 0 or 1"
        '
        'Value13ToolStripMenuItem
        '
        Me.Value13ToolStripMenuItem.Name = "Value13ToolStripMenuItem"
        Me.Value13ToolStripMenuItem.Size = New System.Drawing.Size(217, 34)
        Me.Value13ToolStripMenuItem.Text = "Value 1, 2 or 3"
        '
        'ValueColumnToolStripMenuItem
        '
        Me.ValueColumnToolStripMenuItem.Name = "ValueColumnToolStripMenuItem"
        Me.ValueColumnToolStripMenuItem.Size = New System.Drawing.Size(217, 34)
        Me.ValueColumnToolStripMenuItem.Text = "Any Value"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(305, 6)
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(308, 34)
        Me.ToolStripMenuItem2.Text = "Delete Selected Column"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(305, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(308, 34)
        Me.ToolStripMenuItem3.Text = "Set as the Fill Column"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(305, 6)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(308, 34)
        Me.ToolStripMenuItem4.Text = "Toggle Read Only"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(305, 6)
        '
        'MoveColumnLeftToolStripMenuItem
        '
        Me.MoveColumnLeftToolStripMenuItem.Name = "MoveColumnLeftToolStripMenuItem"
        Me.MoveColumnLeftToolStripMenuItem.Size = New System.Drawing.Size(308, 34)
        Me.MoveColumnLeftToolStripMenuItem.Text = "Move Column Left"
        '
        'MoveColumnRightToolStripMenuItem
        '
        Me.MoveColumnRightToolStripMenuItem.Name = "MoveColumnRightToolStripMenuItem"
        Me.MoveColumnRightToolStripMenuItem.Size = New System.Drawing.Size(308, 34)
        Me.MoveColumnRightToolStripMenuItem.Text = "Move Column Right"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(305, 6)
        '
        'SetColumnTypeToolStripMenuItem
        '
        Me.SetColumnTypeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TextToolStripMenuItem, Me.YesOrNoToolStripMenuItem, Me.Value0Or1ToolStripMenuItem1, Me.Value12Or3ToolStripMenuItem, Me.AnyValueToolStripMenuItem})
        Me.SetColumnTypeToolStripMenuItem.Name = "SetColumnTypeToolStripMenuItem"
        Me.SetColumnTypeToolStripMenuItem.Size = New System.Drawing.Size(308, 34)
        Me.SetColumnTypeToolStripMenuItem.Text = "Set Column Type"
        '
        'TextToolStripMenuItem
        '
        Me.TextToolStripMenuItem.Name = "TextToolStripMenuItem"
        Me.TextToolStripMenuItem.Size = New System.Drawing.Size(217, 34)
        Me.TextToolStripMenuItem.Text = "Text"
        '
        'YesOrNoToolStripMenuItem
        '
        Me.YesOrNoToolStripMenuItem.Name = "YesOrNoToolStripMenuItem"
        Me.YesOrNoToolStripMenuItem.Size = New System.Drawing.Size(217, 34)
        Me.YesOrNoToolStripMenuItem.Text = "Yes or No"
        '
        'Value0Or1ToolStripMenuItem1
        '
        Me.Value0Or1ToolStripMenuItem1.Name = "Value0Or1ToolStripMenuItem1"
        Me.Value0Or1ToolStripMenuItem1.Size = New System.Drawing.Size(217, 34)
        Me.Value0Or1ToolStripMenuItem1.Text = "Value 0 or 1"
        '
        'Value12Or3ToolStripMenuItem
        '
        Me.Value12Or3ToolStripMenuItem.Name = "Value12Or3ToolStripMenuItem"
        Me.Value12Or3ToolStripMenuItem.Size = New System.Drawing.Size(217, 34)
        Me.Value12Or3ToolStripMenuItem.Text = "Value 1, 2 or 3"
        '
        'AnyValueToolStripMenuItem
        '
        Me.AnyValueToolStripMenuItem.Name = "AnyValueToolStripMenuItem"
        Me.AnyValueToolStripMenuItem.Size = New System.Drawing.Size(217, 34)
        Me.AnyValueToolStripMenuItem.Text = "Any Value"
        '
        'maths_cms
        '
        Me.maths_cms.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.maths_cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem5, Me.ToolStripMenuItem7, Me.ToolStripMenuItem8, Me.DivisionToolStripMenuItem})
        Me.maths_cms.Name = "source_cms"
        Me.maths_cms.Size = New System.Drawing.Size(214, 140)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(213, 34)
        Me.ToolStripMenuItem5.Text = "Addition"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        Me.ToolStripMenuItem7.Size = New System.Drawing.Size(213, 34)
        Me.ToolStripMenuItem7.Text = "Subtraction"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        Me.ToolStripMenuItem8.Size = New System.Drawing.Size(213, 34)
        Me.ToolStripMenuItem8.Text = "Multiplication"
        '
        'DivisionToolStripMenuItem
        '
        Me.DivisionToolStripMenuItem.Name = "DivisionToolStripMenuItem"
        Me.DivisionToolStripMenuItem.Size = New System.Drawing.Size(213, 34)
        Me.DivisionToolStripMenuItem.Text = "Division"
        '
        'row_cms
        '
        Me.row_cms.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.row_cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem6, Me.ToolStripSeparator5, Me.ToolStripMenuItem9, Me.ToolStripMenuItem10, Me.ToolStripSeparator6, Me.ToolStripMenuItem11, Me.ToolStripSeparator7, Me.SetSectionHeaderLinkToolStripMenuItem})
        Me.row_cms.Name = "source_cms"
        Me.row_cms.Size = New System.Drawing.Size(312, 192)
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        Me.ToolStripMenuItem6.Size = New System.Drawing.Size(311, 34)
        Me.ToolStripMenuItem6.Text = "Set Row Name"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(308, 6)
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SmallToolStripMenuItem1, Me.MediumToolStripMenuItem1, Me.LargeToolStripMenuItem1, Me.ExtraLargeToolStripMenuItem1})
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        Me.ToolStripMenuItem9.Size = New System.Drawing.Size(311, 34)
        Me.ToolStripMenuItem9.Text = "Set Row Height"
        '
        'SmallToolStripMenuItem1
        '
        Me.SmallToolStripMenuItem1.Name = "SmallToolStripMenuItem1"
        Me.SmallToolStripMenuItem1.Size = New System.Drawing.Size(189, 34)
        Me.SmallToolStripMenuItem1.Text = "Small"
        '
        'MediumToolStripMenuItem1
        '
        Me.MediumToolStripMenuItem1.Name = "MediumToolStripMenuItem1"
        Me.MediumToolStripMenuItem1.Size = New System.Drawing.Size(189, 34)
        Me.MediumToolStripMenuItem1.Text = "Medium"
        '
        'LargeToolStripMenuItem1
        '
        Me.LargeToolStripMenuItem1.Name = "LargeToolStripMenuItem1"
        Me.LargeToolStripMenuItem1.Size = New System.Drawing.Size(189, 34)
        Me.LargeToolStripMenuItem1.Text = "Large"
        '
        'ExtraLargeToolStripMenuItem1
        '
        Me.ExtraLargeToolStripMenuItem1.Name = "ExtraLargeToolStripMenuItem1"
        Me.ExtraLargeToolStripMenuItem1.Size = New System.Drawing.Size(189, 34)
        Me.ExtraLargeToolStripMenuItem1.Text = "Extra Large"
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SmallToolStripMenuItem2, Me.MediumToolStripMenuItem2, Me.LargeToolStripMenuItem2, Me.ExtraLargeToolStripMenuItem2})
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        Me.ToolStripMenuItem10.Size = New System.Drawing.Size(311, 34)
        Me.ToolStripMenuItem10.Text = "Set ALL Row Heights"
        '
        'SmallToolStripMenuItem2
        '
        Me.SmallToolStripMenuItem2.Name = "SmallToolStripMenuItem2"
        Me.SmallToolStripMenuItem2.Size = New System.Drawing.Size(189, 34)
        Me.SmallToolStripMenuItem2.Text = "Small"
        '
        'MediumToolStripMenuItem2
        '
        Me.MediumToolStripMenuItem2.Name = "MediumToolStripMenuItem2"
        Me.MediumToolStripMenuItem2.Size = New System.Drawing.Size(189, 34)
        Me.MediumToolStripMenuItem2.Text = "Medium"
        '
        'LargeToolStripMenuItem2
        '
        Me.LargeToolStripMenuItem2.Name = "LargeToolStripMenuItem2"
        Me.LargeToolStripMenuItem2.Size = New System.Drawing.Size(189, 34)
        Me.LargeToolStripMenuItem2.Text = "Large"
        '
        'ExtraLargeToolStripMenuItem2
        '
        Me.ExtraLargeToolStripMenuItem2.Name = "ExtraLargeToolStripMenuItem2"
        Me.ExtraLargeToolStripMenuItem2.Size = New System.Drawing.Size(189, 34)
        Me.ExtraLargeToolStripMenuItem2.Text = "Extra Large"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(308, 6)
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ONToolStripMenuItem, Me.OFFToolStripMenuItem})
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        Me.ToolStripMenuItem11.Size = New System.Drawing.Size(311, 34)
        Me.ToolStripMenuItem11.Text = "Set Row Count Inclusion"
        '
        'ONToolStripMenuItem
        '
        Me.ONToolStripMenuItem.Name = "ONToolStripMenuItem"
        Me.ONToolStripMenuItem.Size = New System.Drawing.Size(180, 34)
        Me.ONToolStripMenuItem.Text = "ON"
        '
        'OFFToolStripMenuItem
        '
        Me.OFFToolStripMenuItem.Name = "OFFToolStripMenuItem"
        Me.OFFToolStripMenuItem.Size = New System.Drawing.Size(180, 34)
        Me.OFFToolStripMenuItem.Text = "OFF"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(308, 6)
        '
        'SetSectionHeaderLinkToolStripMenuItem
        '
        Me.SetSectionHeaderLinkToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ONToolStripMenuItem1, Me.OFFToolStripMenuItem1})
        Me.SetSectionHeaderLinkToolStripMenuItem.Name = "SetSectionHeaderLinkToolStripMenuItem"
        Me.SetSectionHeaderLinkToolStripMenuItem.Size = New System.Drawing.Size(311, 34)
        Me.SetSectionHeaderLinkToolStripMenuItem.Text = "Set Section Header Link"
        '
        'ONToolStripMenuItem1
        '
        Me.ONToolStripMenuItem1.Name = "ONToolStripMenuItem1"
        Me.ONToolStripMenuItem1.Size = New System.Drawing.Size(122, 34)
        Me.ONToolStripMenuItem1.Text = "ON"
        '
        'OFFToolStripMenuItem1
        '
        Me.OFFToolStripMenuItem1.Name = "OFFToolStripMenuItem1"
        Me.OFFToolStripMenuItem1.Size = New System.Drawing.Size(122, 34)
        Me.OFFToolStripMenuItem1.Text = "OFF"
        '
        'mod_table
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(939, 531)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.edit_top_pana)
        Me.Controls.Add(Me.main_top_pana)
        Me.Controls.Add(Me.bot_pana)
        Me.MinimumSize = New System.Drawing.Size(955, 570)
        Me.Name = "mod_table"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Table Score Modification Field"
        Me.bot_pana.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.edit_pana.ResumeLayout(False)
        Me.tt_top_pana.ResumeLayout(False)
        Me.main_top_pana.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.edit_top_pana.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.column_cms.ResumeLayout(False)
        Me.maths_cms.ResumeLayout(False)
        Me.row_cms.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
