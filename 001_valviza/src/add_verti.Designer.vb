<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class add_verti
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.st_val_tb = New System.Windows.Forms.TextBox()
        Me.pro_but = New System.Windows.Forms.Button()
        Me.fc_cb = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pick_but = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.oc_val_tb = New System.Windows.Forms.TextBox()
        Me.ano_pana1 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cnt_val_tb = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.end_val_tb = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.auto_cb = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ano_pana2 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.none_cb = New System.Windows.Forms.CheckBox()
        Me.ano_pana3 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.inc_rb = New System.Windows.Forms.RadioButton()
        Me.copy_rb = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.add_new_cb = New System.Windows.Forms.CheckBox()
        Me.peo_pana1 = New System.Windows.Forms.Panel()
        Me.end_combo = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.start_combo = New System.Windows.Forms.ComboBox()
        Me.pec_lab = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.plot_exist_cb = New System.Windows.Forms.CheckBox()
        Me.mess_lab = New System.Windows.Forms.Label()
        Me.plot_exist_mcb = New System.Windows.Forms.CheckBox()
        Me.mpeo_pana1 = New System.Windows.Forms.Panel()
        Me.mcnt_val_tb = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.ano_pana1.SuspendLayout()
        Me.ano_pana2.SuspendLayout()
        Me.ano_pana3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.peo_pana1.SuspendLayout()
        Me.mpeo_pana1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(13, 85)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(83, 18)
        Me.Label2.TabIndex = 97
        Me.Label2.Text = "Start Value:"
        '
        'st_val_tb
        '
        Me.st_val_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.st_val_tb.Location = New System.Drawing.Point(102, 81)
        Me.st_val_tb.MaxLength = 50
        Me.st_val_tb.Name = "st_val_tb"
        Me.st_val_tb.Size = New System.Drawing.Size(107, 26)
        Me.st_val_tb.TabIndex = 96
        Me.st_val_tb.Text = "1"
        '
        'pro_but
        '
        Me.pro_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pro_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.pro_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pro_but.Location = New System.Drawing.Point(522, 6)
        Me.pro_but.Name = "pro_but"
        Me.pro_but.Size = New System.Drawing.Size(161, 43)
        Me.pro_but.TabIndex = 95
        Me.pro_but.Text = "Process"
        Me.pro_but.UseVisualStyleBackColor = False
        '
        'fc_cb
        '
        Me.fc_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fc_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fc_cb.FormattingEnabled = True
        Me.fc_cb.Location = New System.Drawing.Point(355, 44)
        Me.fc_cb.Name = "fc_cb"
        Me.fc_cb.Size = New System.Drawing.Size(165, 26)
        Me.fc_cb.TabIndex = 94
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(105, 47)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(260, 23)
        Me.Label1.TabIndex = 93
        Me.Label1.Text = "Select Column to Apply Numbering"
        '
        'pick_but
        '
        Me.pick_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pick_but.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pick_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pick_but.Location = New System.Drawing.Point(111, 6)
        Me.pick_but.Name = "pick_but"
        Me.pick_but.Size = New System.Drawing.Size(328, 43)
        Me.pick_but.TabIndex = 101
        Me.pick_but.Text = "Pick Series of Points on Map"
        Me.pick_but.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(6, 6)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(105, 43)
        Me.Button2.TabIndex = 102
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(155, 11)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(176, 18)
        Me.Label3.TabIndex = 104
        Me.Label3.Text = "Define Object Count (3+):"
        '
        'oc_val_tb
        '
        Me.oc_val_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oc_val_tb.Location = New System.Drawing.Point(337, 6)
        Me.oc_val_tb.MaxLength = 50
        Me.oc_val_tb.Name = "oc_val_tb"
        Me.oc_val_tb.Size = New System.Drawing.Size(107, 26)
        Me.oc_val_tb.TabIndex = 103
        '
        'ano_pana1
        '
        Me.ano_pana1.BackColor = System.Drawing.Color.FloralWhite
        Me.ano_pana1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ano_pana1.Controls.Add(Me.Label14)
        Me.ano_pana1.Controls.Add(Me.cnt_val_tb)
        Me.ano_pana1.Controls.Add(Me.Label5)
        Me.ano_pana1.Controls.Add(Me.end_val_tb)
        Me.ano_pana1.Controls.Add(Me.Label4)
        Me.ano_pana1.Controls.Add(Me.auto_cb)
        Me.ano_pana1.Controls.Add(Me.st_val_tb)
        Me.ano_pana1.Controls.Add(Me.fc_cb)
        Me.ano_pana1.Controls.Add(Me.Label2)
        Me.ano_pana1.Controls.Add(Me.Label1)
        Me.ano_pana1.Controls.Add(Me.Label17)
        Me.ano_pana1.Dock = System.Windows.Forms.DockStyle.Top
        Me.ano_pana1.Location = New System.Drawing.Point(5, 34)
        Me.ano_pana1.Name = "ano_pana1"
        Me.ano_pana1.Size = New System.Drawing.Size(689, 117)
        Me.ano_pana1.TabIndex = 105
        '
        'Label14
        '
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(660, 38)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(24, 28)
        Me.Label14.TabIndex = 103
        Me.Label14.Text = "?"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cnt_val_tb
        '
        Me.cnt_val_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cnt_val_tb.Location = New System.Drawing.Point(557, 81)
        Me.cnt_val_tb.MaxLength = 50
        Me.cnt_val_tb.Name = "cnt_val_tb"
        Me.cnt_val_tb.ReadOnly = True
        Me.cnt_val_tb.Size = New System.Drawing.Size(107, 26)
        Me.cnt_val_tb.TabIndex = 102
        Me.cnt_val_tb.Text = "1"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(494, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 18)
        Me.Label5.TabIndex = 101
        Me.Label5.Text = "Count:"
        '
        'end_val_tb
        '
        Me.end_val_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.end_val_tb.Location = New System.Drawing.Point(337, 81)
        Me.end_val_tb.MaxLength = 50
        Me.end_val_tb.Name = "end_val_tb"
        Me.end_val_tb.Size = New System.Drawing.Size(107, 26)
        Me.end_val_tb.TabIndex = 99
        Me.end_val_tb.Text = "1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(250, 84)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 18)
        Me.Label4.TabIndex = 100
        Me.Label4.Text = "End Value:"
        '
        'auto_cb
        '
        Me.auto_cb.AutoSize = True
        Me.auto_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.auto_cb.ForeColor = System.Drawing.Color.MidnightBlue
        Me.auto_cb.Location = New System.Drawing.Point(8, 5)
        Me.auto_cb.Name = "auto_cb"
        Me.auto_cb.Size = New System.Drawing.Size(275, 24)
        Me.auto_cb.TabIndex = 98
        Me.auto_cb.Text = "Automatically Number New Objects"
        Me.auto_cb.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Gray
        Me.Label17.Location = New System.Drawing.Point(355, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(1)
        Me.Label17.Size = New System.Drawing.Size(329, 47)
        Me.Label17.TabIndex = 116
        Me.Label17.Text = "Pick a line on the map. The currently selected tree will be copied with a new num" & _
    "ber. Define the start/end of the number range. These will be plotted evenly alon" & _
    "g the line."
        '
        'ano_pana2
        '
        Me.ano_pana2.BackColor = System.Drawing.Color.FloralWhite
        Me.ano_pana2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ano_pana2.Controls.Add(Me.Label19)
        Me.ano_pana2.Controls.Add(Me.Label6)
        Me.ano_pana2.Controls.Add(Me.none_cb)
        Me.ano_pana2.Controls.Add(Me.Label3)
        Me.ano_pana2.Controls.Add(Me.oc_val_tb)
        Me.ano_pana2.Dock = System.Windows.Forms.DockStyle.Top
        Me.ano_pana2.Location = New System.Drawing.Point(5, 151)
        Me.ano_pana2.Name = "ano_pana2"
        Me.ano_pana2.Size = New System.Drawing.Size(689, 40)
        Me.ano_pana2.TabIndex = 106
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Gray
        Me.Label19.Location = New System.Drawing.Point(451, 4)
        Me.Label19.Name = "Label19"
        Me.Label19.Padding = New System.Windows.Forms.Padding(1)
        Me.Label19.Size = New System.Drawing.Size(201, 32)
        Me.Label19.TabIndex = 117
        Me.Label19.Text = "The new objects will be complete copies of the selected object (same tag etc)."
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(658, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(24, 28)
        Me.Label6.TabIndex = 106
        Me.Label6.Text = "?"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'none_cb
        '
        Me.none_cb.AutoSize = True
        Me.none_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.none_cb.ForeColor = System.Drawing.Color.MidnightBlue
        Me.none_cb.Location = New System.Drawing.Point(8, 7)
        Me.none_cb.Name = "none_cb"
        Me.none_cb.Size = New System.Drawing.Size(129, 24)
        Me.none_cb.TabIndex = 105
        Me.none_cb.Text = "No Numbering"
        Me.none_cb.UseVisualStyleBackColor = True
        '
        'ano_pana3
        '
        Me.ano_pana3.BackColor = System.Drawing.Color.FloralWhite
        Me.ano_pana3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ano_pana3.Controls.Add(Me.Label7)
        Me.ano_pana3.Controls.Add(Me.inc_rb)
        Me.ano_pana3.Controls.Add(Me.copy_rb)
        Me.ano_pana3.Dock = System.Windows.Forms.DockStyle.Top
        Me.ano_pana3.Location = New System.Drawing.Point(5, 191)
        Me.ano_pana3.Name = "ano_pana3"
        Me.ano_pana3.Size = New System.Drawing.Size(689, 40)
        Me.ano_pana3.TabIndex = 107
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(658, 6)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(24, 28)
        Me.Label7.TabIndex = 104
        Me.Label7.Text = "?"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'inc_rb
        '
        Me.inc_rb.AutoSize = True
        Me.inc_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inc_rb.ForeColor = System.Drawing.Color.DarkBlue
        Me.inc_rb.Location = New System.Drawing.Point(337, 8)
        Me.inc_rb.Name = "inc_rb"
        Me.inc_rb.Size = New System.Drawing.Size(257, 24)
        Me.inc_rb.TabIndex = 1
        Me.inc_rb.TabStop = True
        Me.inc_rb.Text = "Copy and Include Current Object"
        Me.inc_rb.UseVisualStyleBackColor = True
        '
        'copy_rb
        '
        Me.copy_rb.AutoSize = True
        Me.copy_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.copy_rb.ForeColor = System.Drawing.Color.DarkBlue
        Me.copy_rb.Location = New System.Drawing.Point(79, 8)
        Me.copy_rb.Name = "copy_rb"
        Me.copy_rb.Size = New System.Drawing.Size(204, 24)
        Me.copy_rb.TabIndex = 0
        Me.copy_rb.Text = "Just Copy Current Object"
        Me.copy_rb.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(439, 6)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(83, 43)
        Me.Label8.TabIndex = 108
        Me.Label8.Text = "Overview ?"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.pick_but)
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.pro_but)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(5, 428)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(6)
        Me.Panel4.Size = New System.Drawing.Size(689, 55)
        Me.Panel4.TabIndex = 109
        '
        'add_new_cb
        '
        Me.add_new_cb.BackColor = System.Drawing.Color.Silver
        Me.add_new_cb.Dock = System.Windows.Forms.DockStyle.Top
        Me.add_new_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.add_new_cb.ForeColor = System.Drawing.Color.MidnightBlue
        Me.add_new_cb.Location = New System.Drawing.Point(5, 5)
        Me.add_new_cb.Name = "add_new_cb"
        Me.add_new_cb.Size = New System.Drawing.Size(689, 29)
        Me.add_new_cb.TabIndex = 108
        Me.add_new_cb.Text = "Copy and Add as New Objects"
        Me.add_new_cb.UseVisualStyleBackColor = False
        '
        'peo_pana1
        '
        Me.peo_pana1.BackColor = System.Drawing.Color.FloralWhite
        Me.peo_pana1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.peo_pana1.Controls.Add(Me.end_combo)
        Me.peo_pana1.Controls.Add(Me.Label9)
        Me.peo_pana1.Controls.Add(Me.start_combo)
        Me.peo_pana1.Controls.Add(Me.pec_lab)
        Me.peo_pana1.Controls.Add(Me.Label13)
        Me.peo_pana1.Controls.Add(Me.Label16)
        Me.peo_pana1.Controls.Add(Me.Label10)
        Me.peo_pana1.Dock = System.Windows.Forms.DockStyle.Top
        Me.peo_pana1.Location = New System.Drawing.Point(5, 260)
        Me.peo_pana1.Name = "peo_pana1"
        Me.peo_pana1.Size = New System.Drawing.Size(689, 60)
        Me.peo_pana1.TabIndex = 105
        '
        'end_combo
        '
        Me.end_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.end_combo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.end_combo.FormattingEnabled = True
        Me.end_combo.Location = New System.Drawing.Point(322, 26)
        Me.end_combo.Name = "end_combo"
        Me.end_combo.Size = New System.Drawing.Size(206, 24)
        Me.end_combo.TabIndex = 106
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(284, 28)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(38, 18)
        Me.Label9.TabIndex = 105
        Me.Label9.Text = "End:"
        '
        'start_combo
        '
        Me.start_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.start_combo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.start_combo.FormattingEnabled = True
        Me.start_combo.Location = New System.Drawing.Point(57, 26)
        Me.start_combo.Name = "start_combo"
        Me.start_combo.Size = New System.Drawing.Size(204, 24)
        Me.start_combo.TabIndex = 104
        '
        'pec_lab
        '
        Me.pec_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pec_lab.Location = New System.Drawing.Point(615, 24)
        Me.pec_lab.MaxLength = 50
        Me.pec_lab.Name = "pec_lab"
        Me.pec_lab.ReadOnly = True
        Me.pec_lab.Size = New System.Drawing.Size(49, 26)
        Me.pec_lab.TabIndex = 102
        Me.pec_lab.Text = "1"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(565, 28)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(52, 18)
        Me.Label13.TabIndex = 101
        Me.Label13.Text = "Count:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(16, 28)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(43, 18)
        Me.Label16.TabIndex = 97
        Me.Label16.Text = "Start:"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Gray
        Me.Label10.Location = New System.Drawing.Point(14, 3)
        Me.Label10.Name = "Label10"
        Me.Label10.Padding = New System.Windows.Forms.Padding(1)
        Me.Label10.Size = New System.Drawing.Size(668, 21)
        Me.Label10.TabIndex = 115
        Me.Label10.Text = "Pick a line on the map and select the existing tree start/end. The selected range" & _
    " of trees will be moved and plotted evenly along the line."
        '
        'plot_exist_cb
        '
        Me.plot_exist_cb.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.plot_exist_cb.Dock = System.Windows.Forms.DockStyle.Top
        Me.plot_exist_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plot_exist_cb.ForeColor = System.Drawing.Color.MidnightBlue
        Me.plot_exist_cb.Location = New System.Drawing.Point(5, 231)
        Me.plot_exist_cb.Name = "plot_exist_cb"
        Me.plot_exist_cb.Size = New System.Drawing.Size(689, 29)
        Me.plot_exist_cb.TabIndex = 110
        Me.plot_exist_cb.Text = "Plot Existing Objects"
        Me.plot_exist_cb.UseVisualStyleBackColor = False
        '
        'mess_lab
        '
        Me.mess_lab.BackColor = System.Drawing.Color.LightSalmon
        Me.mess_lab.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.mess_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mess_lab.ForeColor = System.Drawing.Color.Black
        Me.mess_lab.Location = New System.Drawing.Point(5, 397)
        Me.mess_lab.Name = "mess_lab"
        Me.mess_lab.Size = New System.Drawing.Size(689, 31)
        Me.mess_lab.TabIndex = 112
        Me.mess_lab.Text = "Select Column to Apply Numbering"
        Me.mess_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'plot_exist_mcb
        '
        Me.plot_exist_mcb.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.plot_exist_mcb.Dock = System.Windows.Forms.DockStyle.Top
        Me.plot_exist_mcb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.plot_exist_mcb.ForeColor = System.Drawing.Color.MidnightBlue
        Me.plot_exist_mcb.Location = New System.Drawing.Point(5, 320)
        Me.plot_exist_mcb.Name = "plot_exist_mcb"
        Me.plot_exist_mcb.Size = New System.Drawing.Size(689, 29)
        Me.plot_exist_mcb.TabIndex = 113
        Me.plot_exist_mcb.Text = "Plot Existing Object as a Multiple Group"
        Me.plot_exist_mcb.UseVisualStyleBackColor = False
        '
        'mpeo_pana1
        '
        Me.mpeo_pana1.BackColor = System.Drawing.Color.FloralWhite
        Me.mpeo_pana1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mpeo_pana1.Controls.Add(Me.mcnt_val_tb)
        Me.mpeo_pana1.Controls.Add(Me.Label15)
        Me.mpeo_pana1.Controls.Add(Me.Label18)
        Me.mpeo_pana1.Dock = System.Windows.Forms.DockStyle.Top
        Me.mpeo_pana1.Location = New System.Drawing.Point(5, 349)
        Me.mpeo_pana1.Name = "mpeo_pana1"
        Me.mpeo_pana1.Size = New System.Drawing.Size(689, 46)
        Me.mpeo_pana1.TabIndex = 114
        '
        'mcnt_val_tb
        '
        Me.mcnt_val_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mcnt_val_tb.Location = New System.Drawing.Point(129, 9)
        Me.mcnt_val_tb.MaxLength = 50
        Me.mcnt_val_tb.Name = "mcnt_val_tb"
        Me.mcnt_val_tb.Size = New System.Drawing.Size(69, 26)
        Me.mcnt_val_tb.TabIndex = 102
        Me.mcnt_val_tb.Text = "1"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(11, 13)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(99, 18)
        Me.Label15.TabIndex = 101
        Me.Label15.Text = "Object Count:"
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Gray
        Me.Label18.Location = New System.Drawing.Point(268, 7)
        Me.Label18.Name = "Label18"
        Me.Label18.Padding = New System.Windows.Forms.Padding(1)
        Me.Label18.Size = New System.Drawing.Size(396, 32)
        Me.Label18.TabIndex = 117
        Me.Label18.Text = "Pick a line on the map. The currently selected tree will be converted to a multip" & _
    "le object and plotted evenly along the line as per the defined count."
        '
        'add_verti
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(699, 488)
        Me.ControlBox = False
        Me.Controls.Add(Me.mpeo_pana1)
        Me.Controls.Add(Me.plot_exist_mcb)
        Me.Controls.Add(Me.mess_lab)
        Me.Controls.Add(Me.peo_pana1)
        Me.Controls.Add(Me.plot_exist_cb)
        Me.Controls.Add(Me.ano_pana3)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.ano_pana2)
        Me.Controls.Add(Me.ano_pana1)
        Me.Controls.Add(Me.add_new_cb)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "add_verti"
        Me.Padding = New System.Windows.Forms.Padding(5)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Copy-Add or Plot a Series of 3 or More Objects Along a Defined Line"
        Me.ano_pana1.ResumeLayout(False)
        Me.ano_pana1.PerformLayout()
        Me.ano_pana2.ResumeLayout(False)
        Me.ano_pana2.PerformLayout()
        Me.ano_pana3.ResumeLayout(False)
        Me.ano_pana3.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.peo_pana1.ResumeLayout(False)
        Me.peo_pana1.PerformLayout()
        Me.mpeo_pana1.ResumeLayout(False)
        Me.mpeo_pana1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents st_val_tb As System.Windows.Forms.TextBox
    Friend WithEvents pro_but As System.Windows.Forms.Button
    Friend WithEvents fc_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pick_but As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents oc_val_tb As System.Windows.Forms.TextBox
    Friend WithEvents ano_pana1 As System.Windows.Forms.Panel
    Friend WithEvents auto_cb As System.Windows.Forms.CheckBox
    Friend WithEvents end_val_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ano_pana2 As System.Windows.Forms.Panel
    Friend WithEvents none_cb As System.Windows.Forms.CheckBox
    Friend WithEvents cnt_val_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ano_pana3 As System.Windows.Forms.Panel
    Friend WithEvents inc_rb As System.Windows.Forms.RadioButton
    Friend WithEvents copy_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents add_new_cb As System.Windows.Forms.CheckBox
    Friend WithEvents peo_pana1 As System.Windows.Forms.Panel
    Friend WithEvents end_combo As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents start_combo As System.Windows.Forms.ComboBox
    Friend WithEvents pec_lab As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents plot_exist_cb As System.Windows.Forms.CheckBox
    Friend WithEvents mess_lab As System.Windows.Forms.Label
    Friend WithEvents plot_exist_mcb As System.Windows.Forms.CheckBox
    Friend WithEvents mpeo_pana1 As System.Windows.Forms.Panel
    Friend WithEvents mcnt_val_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
End Class
