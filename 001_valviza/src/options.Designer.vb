<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class options
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gfs_large_rb = New System.Windows.Forms.RadioButton()
        Me.gfs_small_rb = New System.Windows.Forms.RadioButton()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.efs_xlarge_rb = New System.Windows.Forms.RadioButton()
        Me.efs_med_rb = New System.Windows.Forms.RadioButton()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.efs_large_rb = New System.Windows.Forms.RadioButton()
        Me.efs_small_rb = New System.Windows.Forms.RadioButton()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.maxf_cb = New System.Windows.Forms.CheckBox()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.io_cb = New System.Windows.Forms.CheckBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.cbd_top_rb = New System.Windows.Forms.RadioButton()
        Me.cbd_left_rb = New System.Windows.Forms.RadioButton()
        Me.cbd_bot_rb = New System.Windows.Forms.RadioButton()
        Me.cbd_rght_rb = New System.Windows.Forms.RadioButton()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ver_orien_rb = New System.Windows.Forms.RadioButton()
        Me.hoz_orien_rb = New System.Windows.Forms.RadioButton()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.sty_cb = New System.Windows.Forms.CheckBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.hide_ltb_cb = New System.Windows.Forms.CheckBox()
        Me.hide_sb_cb = New System.Windows.Forms.CheckBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lh_med_rb = New System.Windows.Forms.RadioButton()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.lh_large_rb = New System.Windows.Forms.RadioButton()
        Me.lh_small_rb = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.use_1st_2nd_rb = New System.Windows.Forms.RadioButton()
        Me.use_1st_rb = New System.Windows.Forms.RadioButton()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gts_large_rb = New System.Windows.Forms.RadioButton()
        Me.gts_small_rb = New System.Windows.Forms.RadioButton()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel14.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(668, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(116, 49)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Apply"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.gfs_large_rb)
        Me.Panel1.Controls.Add(Me.gfs_small_rb)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(210, 42)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(-1, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 33)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Row Size"
        '
        'gfs_large_rb
        '
        Me.gfs_large_rb.AutoSize = True
        Me.gfs_large_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gfs_large_rb.Location = New System.Drawing.Point(127, 10)
        Me.gfs_large_rb.Name = "gfs_large_rb"
        Me.gfs_large_rb.Size = New System.Drawing.Size(68, 24)
        Me.gfs_large_rb.TabIndex = 1
        Me.gfs_large_rb.TabStop = True
        Me.gfs_large_rb.Text = "Large"
        Me.gfs_large_rb.UseVisualStyleBackColor = True
        '
        'gfs_small_rb
        '
        Me.gfs_small_rb.AutoSize = True
        Me.gfs_small_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gfs_small_rb.Location = New System.Drawing.Point(52, 10)
        Me.gfs_small_rb.Name = "gfs_small_rb"
        Me.gfs_small_rb.Size = New System.Drawing.Size(66, 24)
        Me.gfs_small_rb.TabIndex = 0
        Me.gfs_small_rb.TabStop = True
        Me.gfs_small_rb.Text = "Small"
        Me.gfs_small_rb.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.efs_xlarge_rb)
        Me.Panel2.Controls.Add(Me.efs_med_rb)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.efs_large_rb)
        Me.Panel2.Controls.Add(Me.efs_small_rb)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(3, 207)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(453, 41)
        Me.Panel2.TabIndex = 2
        '
        'efs_xlarge_rb
        '
        Me.efs_xlarge_rb.AutoSize = True
        Me.efs_xlarge_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.efs_xlarge_rb.Location = New System.Drawing.Point(358, 9)
        Me.efs_xlarge_rb.Name = "efs_xlarge_rb"
        Me.efs_xlarge_rb.Size = New System.Drawing.Size(79, 24)
        Me.efs_xlarge_rb.TabIndex = 4
        Me.efs_xlarge_rb.TabStop = True
        Me.efs_xlarge_rb.Text = "XLarge"
        Me.efs_xlarge_rb.UseVisualStyleBackColor = True
        '
        'efs_med_rb
        '
        Me.efs_med_rb.AutoSize = True
        Me.efs_med_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.efs_med_rb.Location = New System.Drawing.Point(207, 8)
        Me.efs_med_rb.Name = "efs_med_rb"
        Me.efs_med_rb.Size = New System.Drawing.Size(58, 24)
        Me.efs_med_rb.TabIndex = 3
        Me.efs_med_rb.TabStop = True
        Me.efs_med_rb.Text = "Med"
        Me.efs_med_rb.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(-1, 11)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Cell Size"
        '
        'efs_large_rb
        '
        Me.efs_large_rb.AutoSize = True
        Me.efs_large_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.efs_large_rb.Location = New System.Drawing.Point(277, 8)
        Me.efs_large_rb.Name = "efs_large_rb"
        Me.efs_large_rb.Size = New System.Drawing.Size(68, 24)
        Me.efs_large_rb.TabIndex = 1
        Me.efs_large_rb.TabStop = True
        Me.efs_large_rb.Text = "Large"
        Me.efs_large_rb.UseVisualStyleBackColor = True
        '
        'efs_small_rb
        '
        Me.efs_small_rb.AutoSize = True
        Me.efs_small_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.efs_small_rb.Location = New System.Drawing.Point(129, 8)
        Me.efs_small_rb.Name = "efs_small_rb"
        Me.efs_small_rb.Size = New System.Drawing.Size(66, 24)
        Me.efs_small_rb.TabIndex = 0
        Me.efs_small_rb.TabStop = True
        Me.efs_small_rb.Text = "Small"
        Me.efs_small_rb.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(4, 10)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(220, 44)
        Me.Button2.TabIndex = 3
        Me.Button2.Text = "Add / Modify Fields"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.maxf_cb)
        Me.Panel3.Controls.Add(Me.Button5)
        Me.Panel3.Controls.Add(Me.io_cb)
        Me.Panel3.Controls.Add(Me.Button4)
        Me.Panel3.Controls.Add(Me.Button3)
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 267)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(453, 123)
        Me.Panel3.TabIndex = 4
        '
        'maxf_cb
        '
        Me.maxf_cb.AutoSize = True
        Me.maxf_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.maxf_cb.ForeColor = System.Drawing.Color.Red
        Me.maxf_cb.Location = New System.Drawing.Point(240, 32)
        Me.maxf_cb.Name = "maxf_cb"
        Me.maxf_cb.Size = New System.Drawing.Size(191, 22)
        Me.maxf_cb.TabIndex = 59
        Me.maxf_cb.Text = "Maximise Field Windows"
        Me.maxf_cb.UseVisualStyleBackColor = True
        Me.maxf_cb.Visible = False
        '
        'Button5
        '
        Me.Button5.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Location = New System.Drawing.Point(154, 67)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(155, 43)
        Me.Button5.TabIndex = 7
        Me.Button5.Text = "Modify Variables"
        Me.Button5.UseVisualStyleBackColor = False
        '
        'io_cb
        '
        Me.io_cb.AutoSize = True
        Me.io_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.io_cb.Location = New System.Drawing.Point(240, 10)
        Me.io_cb.Name = "io_cb"
        Me.io_cb.Size = New System.Drawing.Size(200, 22)
        Me.io_cb.TabIndex = 57
        Me.io_cb.Text = "Disable I/O Shortcut Menu"
        Me.io_cb.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(358, 67)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(82, 43)
        Me.Button4.TabIndex = 6
        Me.Button4.Text = "Set Field Order"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(4, 67)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(114, 43)
        Me.Button3.TabIndex = 5
        Me.Button3.Text = "Set Mandatory Fields"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Controls.Add(Me.Button7)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Panel6)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(325, 393)
        Me.Panel4.TabIndex = 5
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(297, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(21, 21)
        Me.Label8.TabIndex = 90
        Me.Label8.Text = "?"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.Label6)
        Me.Panel5.Controls.Add(Me.cbd_top_rb)
        Me.Panel5.Controls.Add(Me.cbd_left_rb)
        Me.Panel5.Controls.Add(Me.cbd_bot_rb)
        Me.Panel5.Controls.Add(Me.cbd_rght_rb)
        Me.Panel5.Location = New System.Drawing.Point(70, 83)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(180, 132)
        Me.Panel5.TabIndex = 6
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(57, 97)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 26)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Bottom"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(66, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 17)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Top"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cbd_top_rb
        '
        Me.cbd_top_rb.AutoSize = True
        Me.cbd_top_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbd_top_rb.Location = New System.Drawing.Point(80, 31)
        Me.cbd_top_rb.Name = "cbd_top_rb"
        Me.cbd_top_rb.Size = New System.Drawing.Size(14, 13)
        Me.cbd_top_rb.TabIndex = 1
        Me.cbd_top_rb.TabStop = True
        Me.cbd_top_rb.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cbd_top_rb.UseVisualStyleBackColor = True
        '
        'cbd_left_rb
        '
        Me.cbd_left_rb.AutoSize = True
        Me.cbd_left_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbd_left_rb.Location = New System.Drawing.Point(8, 52)
        Me.cbd_left_rb.Name = "cbd_left_rb"
        Me.cbd_left_rb.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cbd_left_rb.Size = New System.Drawing.Size(50, 22)
        Me.cbd_left_rb.TabIndex = 4
        Me.cbd_left_rb.TabStop = True
        Me.cbd_left_rb.Text = "Left"
        Me.cbd_left_rb.UseVisualStyleBackColor = True
        '
        'cbd_bot_rb
        '
        Me.cbd_bot_rb.AutoSize = True
        Me.cbd_bot_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbd_bot_rb.Location = New System.Drawing.Point(80, 82)
        Me.cbd_bot_rb.Name = "cbd_bot_rb"
        Me.cbd_bot_rb.Size = New System.Drawing.Size(14, 13)
        Me.cbd_bot_rb.TabIndex = 2
        Me.cbd_bot_rb.TabStop = True
        Me.cbd_bot_rb.UseVisualStyleBackColor = True
        '
        'cbd_rght_rb
        '
        Me.cbd_rght_rb.AutoSize = True
        Me.cbd_rght_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbd_rght_rb.Location = New System.Drawing.Point(114, 52)
        Me.cbd_rght_rb.Name = "cbd_rght_rb"
        Me.cbd_rght_rb.Size = New System.Drawing.Size(60, 22)
        Me.cbd_rght_rb.TabIndex = 3
        Me.cbd_rght_rb.TabStop = True
        Me.cbd_rght_rb.Text = "Right"
        Me.cbd_rght_rb.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button7.Location = New System.Drawing.Point(3, 333)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(101, 27)
        Me.Button7.TabIndex = 8
        Me.Button7.Text = "Reset to Default"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(146, 41)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Control Bar Docking"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.Label5)
        Me.Panel6.Controls.Add(Me.ver_orien_rb)
        Me.Panel6.Controls.Add(Me.hoz_orien_rb)
        Me.Panel6.Location = New System.Drawing.Point(11, 266)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(299, 44)
        Me.Panel6.TabIndex = 6
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(0, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(86, 39)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Window Orientation"
        '
        'ver_orien_rb
        '
        Me.ver_orien_rb.AutoSize = True
        Me.ver_orien_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ver_orien_rb.Location = New System.Drawing.Point(204, 10)
        Me.ver_orien_rb.Name = "ver_orien_rb"
        Me.ver_orien_rb.Size = New System.Drawing.Size(80, 24)
        Me.ver_orien_rb.TabIndex = 1
        Me.ver_orien_rb.TabStop = True
        Me.ver_orien_rb.Text = "Vertical"
        Me.ver_orien_rb.UseVisualStyleBackColor = True
        '
        'hoz_orien_rb
        '
        Me.hoz_orien_rb.AutoSize = True
        Me.hoz_orien_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hoz_orien_rb.Location = New System.Drawing.Point(92, 10)
        Me.hoz_orien_rb.Name = "hoz_orien_rb"
        Me.hoz_orien_rb.Size = New System.Drawing.Size(99, 24)
        Me.hoz_orien_rb.TabIndex = 0
        Me.hoz_orien_rb.TabStop = True
        Me.hoz_orien_rb.Text = "Horizontal"
        Me.hoz_orien_rb.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(0, 0)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(107, 49)
        Me.Button6.TabIndex = 7
        Me.Button6.Text = "Cancel"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Thistle
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Label10)
        Me.Panel7.Controls.Add(Me.Button8)
        Me.Panel7.Controls.Add(Me.sty_cb)
        Me.Panel7.Location = New System.Drawing.Point(215, 8)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(349, 34)
        Me.Panel7.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(322, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(21, 21)
        Me.Label10.TabIndex = 92
        Me.Label10.Text = "?"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button8
        '
        Me.Button8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button8.Location = New System.Drawing.Point(214, 4)
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(89, 23)
        Me.Button8.TabIndex = 9
        Me.Button8.Text = "Reset Position"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'sty_cb
        '
        Me.sty_cb.AutoSize = True
        Me.sty_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sty_cb.Location = New System.Drawing.Point(6, 5)
        Me.sty_cb.Name = "sty_cb"
        Me.sty_cb.Size = New System.Drawing.Size(200, 22)
        Me.sty_cb.TabIndex = 3
        Me.sty_cb.Text = "Enable Map Screen Stylus"
        Me.sty_cb.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Button1)
        Me.Panel9.Controls.Add(Me.Button6)
        Me.Panel9.Controls.Add(Me.Panel7)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, 393)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(784, 49)
        Me.Panel9.TabIndex = 10
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.Panel3)
        Me.Panel10.Controls.Add(Me.Label15)
        Me.Panel10.Controls.Add(Me.Panel2)
        Me.Panel10.Controls.Add(Me.Label14)
        Me.Panel10.Controls.Add(Me.Panel11)
        Me.Panel10.Controls.Add(Me.Panel12)
        Me.Panel10.Controls.Add(Me.Panel8)
        Me.Panel10.Controls.Add(Me.Panel13)
        Me.Panel10.Controls.Add(Me.Label13)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(325, 0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel10.Size = New System.Drawing.Size(459, 393)
        Me.Panel10.TabIndex = 11
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Gainsboro
        Me.Label15.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 248)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(453, 19)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "SETTINGS"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.Gainsboro
        Me.Label14.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 188)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(453, 19)
        Me.Label14.TabIndex = 14
        Me.Label14.Text = "EDIT SCREEN"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.hide_ltb_cb)
        Me.Panel11.Controls.Add(Me.hide_sb_cb)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(3, 155)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(453, 33)
        Me.Panel11.TabIndex = 10
        '
        'hide_ltb_cb
        '
        Me.hide_ltb_cb.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.hide_ltb_cb.AutoSize = True
        Me.hide_ltb_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hide_ltb_cb.Location = New System.Drawing.Point(243, 3)
        Me.hide_ltb_cb.Name = "hide_ltb_cb"
        Me.hide_ltb_cb.Size = New System.Drawing.Size(192, 22)
        Me.hide_ltb_cb.TabIndex = 58
        Me.hide_ltb_cb.Text = "Hide List Screen ToolBar"
        Me.hide_ltb_cb.UseVisualStyleBackColor = True
        '
        'hide_sb_cb
        '
        Me.hide_sb_cb.Anchor = System.Windows.Forms.AnchorStyles.None
        Me.hide_sb_cb.AutoSize = True
        Me.hide_sb_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hide_sb_cb.Location = New System.Drawing.Point(14, 3)
        Me.hide_sb_cb.Name = "hide_sb_cb"
        Me.hide_sb_cb.Size = New System.Drawing.Size(212, 22)
        Me.hide_sb_cb.TabIndex = 10
        Me.hide_sb_cb.Text = "Hide List Screen Scroll Bars"
        Me.hide_sb_cb.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel12.Controls.Add(Me.Label17)
        Me.Panel12.Controls.Add(Me.lh_med_rb)
        Me.Panel12.Controls.Add(Me.Label11)
        Me.Panel12.Controls.Add(Me.lh_large_rb)
        Me.Panel12.Controls.Add(Me.lh_small_rb)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(3, 114)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(453, 41)
        Me.Panel12.TabIndex = 12
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.Location = New System.Drawing.Point(427, 9)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(21, 21)
        Me.Label17.TabIndex = 94
        Me.Label17.Text = "?"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lh_med_rb
        '
        Me.lh_med_rb.AutoSize = True
        Me.lh_med_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lh_med_rb.Location = New System.Drawing.Point(265, 6)
        Me.lh_med_rb.Name = "lh_med_rb"
        Me.lh_med_rb.Size = New System.Drawing.Size(58, 24)
        Me.lh_med_rb.TabIndex = 3
        Me.lh_med_rb.TabStop = True
        Me.lh_med_rb.Text = "Med"
        Me.lh_med_rb.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(-1, 11)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(121, 15)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Column Header Size"
        '
        'lh_large_rb
        '
        Me.lh_large_rb.AutoSize = True
        Me.lh_large_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lh_large_rb.Location = New System.Drawing.Point(335, 6)
        Me.lh_large_rb.Name = "lh_large_rb"
        Me.lh_large_rb.Size = New System.Drawing.Size(68, 24)
        Me.lh_large_rb.TabIndex = 1
        Me.lh_large_rb.TabStop = True
        Me.lh_large_rb.Text = "Large"
        Me.lh_large_rb.UseVisualStyleBackColor = True
        '
        'lh_small_rb
        '
        Me.lh_small_rb.AutoSize = True
        Me.lh_small_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lh_small_rb.Location = New System.Drawing.Point(187, 6)
        Me.lh_small_rb.Name = "lh_small_rb"
        Me.lh_small_rb.Size = New System.Drawing.Size(66, 24)
        Me.lh_small_rb.TabIndex = 0
        Me.lh_small_rb.TabStop = True
        Me.lh_small_rb.Text = "Small"
        Me.lh_small_rb.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Label12)
        Me.Panel8.Controls.Add(Me.use_1st_2nd_rb)
        Me.Panel8.Controls.Add(Me.use_1st_rb)
        Me.Panel8.Controls.Add(Me.Label9)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(3, 64)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(453, 50)
        Me.Panel8.TabIndex = 11
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(427, 14)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(21, 21)
        Me.Label12.TabIndex = 93
        Me.Label12.Text = "?"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'use_1st_2nd_rb
        '
        Me.use_1st_2nd_rb.AutoSize = True
        Me.use_1st_2nd_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.use_1st_2nd_rb.Location = New System.Drawing.Point(218, 20)
        Me.use_1st_2nd_rb.Name = "use_1st_2nd_rb"
        Me.use_1st_2nd_rb.Size = New System.Drawing.Size(176, 20)
        Me.use_1st_2nd_rb.TabIndex = 7
        Me.use_1st_2nd_rb.TabStop = True
        Me.use_1st_2nd_rb.Text = "Use 1st and 2nd Columns"
        Me.use_1st_2nd_rb.UseVisualStyleBackColor = True
        '
        'use_1st_rb
        '
        Me.use_1st_rb.AutoSize = True
        Me.use_1st_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.use_1st_rb.Location = New System.Drawing.Point(55, 20)
        Me.use_1st_rb.Name = "use_1st_rb"
        Me.use_1st_rb.Size = New System.Drawing.Size(126, 20)
        Me.use_1st_rb.TabIndex = 6
        Me.use_1st_rb.TabStop = True
        Me.use_1st_rb.Text = "Use First Column"
        Me.use_1st_rb.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(3, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(91, 13)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Row Header Text"
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel13.Controls.Add(Me.Label16)
        Me.Panel13.Controls.Add(Me.Panel14)
        Me.Panel13.Controls.Add(Me.Panel1)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel13.Location = New System.Drawing.Point(3, 22)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(453, 42)
        Me.Panel13.TabIndex = 16
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(428, 11)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(21, 21)
        Me.Label16.TabIndex = 94
        Me.Label16.Text = "?"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel14
        '
        Me.Panel14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel14.Controls.Add(Me.Label3)
        Me.Panel14.Controls.Add(Me.gts_large_rb)
        Me.Panel14.Controls.Add(Me.gts_small_rb)
        Me.Panel14.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel14.Location = New System.Drawing.Point(210, 0)
        Me.Panel14.Name = "Panel14"
        Me.Panel14.Size = New System.Drawing.Size(210, 42)
        Me.Panel14.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(-1, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 33)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Text Size"
        '
        'gts_large_rb
        '
        Me.gts_large_rb.AutoSize = True
        Me.gts_large_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gts_large_rb.Location = New System.Drawing.Point(127, 10)
        Me.gts_large_rb.Name = "gts_large_rb"
        Me.gts_large_rb.Size = New System.Drawing.Size(68, 24)
        Me.gts_large_rb.TabIndex = 1
        Me.gts_large_rb.TabStop = True
        Me.gts_large_rb.Text = "Large"
        Me.gts_large_rb.UseVisualStyleBackColor = True
        '
        'gts_small_rb
        '
        Me.gts_small_rb.AutoSize = True
        Me.gts_small_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.gts_small_rb.Location = New System.Drawing.Point(52, 10)
        Me.gts_small_rb.Name = "gts_small_rb"
        Me.gts_small_rb.Size = New System.Drawing.Size(66, 24)
        Me.gts_small_rb.TabIndex = 0
        Me.gts_small_rb.TabStop = True
        Me.gts_small_rb.Text = "Small"
        Me.gts_small_rb.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Gainsboro
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(3, 3)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(453, 19)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "LIST SCREEN"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'options
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Lavender
        Me.ClientSize = New System.Drawing.Size(784, 442)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel10)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel9)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "options"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "System Options/Tools"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel13.ResumeLayout(False)
        Me.Panel14.ResumeLayout(False)
        Me.Panel14.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents gfs_large_rb As System.Windows.Forms.RadioButton
    Friend WithEvents gfs_small_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents efs_med_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents efs_large_rb As System.Windows.Forms.RadioButton
    Friend WithEvents efs_small_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cbd_left_rb As System.Windows.Forms.RadioButton
    Friend WithEvents cbd_rght_rb As System.Windows.Forms.RadioButton
    Friend WithEvents cbd_bot_rb As System.Windows.Forms.RadioButton
    Friend WithEvents cbd_top_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ver_orien_rb As System.Windows.Forms.RadioButton
    Friend WithEvents hoz_orien_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents sty_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents efs_xlarge_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents hide_sb_cb As System.Windows.Forms.CheckBox
    Friend WithEvents io_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents maxf_cb As System.Windows.Forms.CheckBox
    Friend WithEvents hide_ltb_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents use_1st_2nd_rb As System.Windows.Forms.RadioButton
    Friend WithEvents use_1st_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents lh_med_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents lh_large_rb As System.Windows.Forms.RadioButton
    Friend WithEvents lh_small_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents Panel14 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents gts_large_rb As System.Windows.Forms.RadioButton
    Friend WithEvents gts_small_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
End Class
