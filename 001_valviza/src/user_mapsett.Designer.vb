<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class user_mapsett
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
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.l2_com = New System.Windows.Forms.ComboBox()
        Me.l1_com = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.l2_cb = New System.Windows.Forms.CheckBox()
        Me.l1_cb = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.mapsett_combo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.utfa = New System.Windows.Forms.CheckedListBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.rota_lab = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.rota_cb = New System.Windows.Forms.CheckBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.mcol_lab = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.disp_order_after_rb = New System.Windows.Forms.RadioButton()
        Me.disp_order_before_rb = New System.Windows.Forms.RadioButton()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.mu1m_rb = New System.Windows.Forms.RadioButton()
        Me.mu1mm_rb = New System.Windows.Forms.RadioButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.dxf_hatch_cb = New System.Windows.Forms.CheckBox()
        Me.dxf_bold_cb = New System.Windows.Forms.CheckBox()
        Me.black_bg_cb = New System.Windows.Forms.CheckBox()
        Me.dxf_usmc_cb = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.dxf_uslt_cb = New System.Windows.Forms.CheckBox()
        Me.Panel10.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.l2_com)
        Me.Panel10.Controls.Add(Me.l1_com)
        Me.Panel10.Controls.Add(Me.Label9)
        Me.Panel10.Controls.Add(Me.Label5)
        Me.Panel10.Controls.Add(Me.Label4)
        Me.Panel10.Controls.Add(Me.Label3)
        Me.Panel10.Controls.Add(Me.l2_cb)
        Me.Panel10.Controls.Add(Me.l1_cb)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel10.Location = New System.Drawing.Point(3, 397)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(256, 61)
        Me.Panel10.TabIndex = 10
        '
        'l2_com
        '
        Me.l2_com.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.l2_com.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l2_com.FormattingEnabled = True
        Me.l2_com.Location = New System.Drawing.Point(120, 32)
        Me.l2_com.Name = "l2_com"
        Me.l2_com.Size = New System.Drawing.Size(124, 24)
        Me.l2_com.TabIndex = 2
        '
        'l1_com
        '
        Me.l1_com.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.l1_com.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l1_com.FormattingEnabled = True
        Me.l1_com.Location = New System.Drawing.Point(120, 4)
        Me.l1_com.Name = "l1_com"
        Me.l1_com.Size = New System.Drawing.Size(124, 24)
        Me.l1_com.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(271, 2)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(18, 22)
        Me.Label9.TabIndex = 26
        Me.Label9.Text = "?"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(52, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 13)
        Me.Label5.TabIndex = 25
        Me.Label5.Text = "Label 2"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(52, 11)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(42, 13)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Label 1"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.DimGray
        Me.Label3.Location = New System.Drawing.Point(-2, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(47, 40)
        Me.Label3.TabIndex = 23
        Me.Label3.Text = "Label  Overide Settings"
        '
        'l2_cb
        '
        Me.l2_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l2_cb.Location = New System.Drawing.Point(98, 30)
        Me.l2_cb.Name = "l2_cb"
        Me.l2_cb.Size = New System.Drawing.Size(24, 28)
        Me.l2_cb.TabIndex = 3
        Me.l2_cb.Text = " "
        Me.l2_cb.UseVisualStyleBackColor = True
        '
        'l1_cb
        '
        Me.l1_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.l1_cb.Location = New System.Drawing.Point(98, 4)
        Me.l1_cb.Name = "l1_cb"
        Me.l1_cb.Size = New System.Drawing.Size(24, 28)
        Me.l1_cb.TabIndex = 1
        Me.l1_cb.Text = " "
        Me.l1_cb.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(448, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(74, 60)
        Me.Button1.TabIndex = 21
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'mapsett_combo
        '
        Me.mapsett_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.mapsett_combo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mapsett_combo.FormattingEnabled = True
        Me.mapsett_combo.Location = New System.Drawing.Point(6, 29)
        Me.mapsett_combo.Name = "mapsett_combo"
        Me.mapsett_combo.Size = New System.Drawing.Size(312, 26)
        Me.mapsett_combo.TabIndex = 19
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(6, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(208, 18)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Select User Drawing Object Settings"
        '
        'Panel1
        '
        Me.Panel1.AutoSize = True
        Me.Panel1.BackColor = System.Drawing.Color.PeachPuff
        Me.Panel1.Controls.Add(Me.utfa)
        Me.Panel1.Controls.Add(Me.Panel12)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(262, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(522, 461)
        Me.Panel1.TabIndex = 23
        '
        'utfa
        '
        Me.utfa.CheckOnClick = True
        Me.utfa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.utfa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.utfa.FormattingEnabled = True
        Me.utfa.HorizontalScrollbar = True
        Me.utfa.Location = New System.Drawing.Point(0, 60)
        Me.utfa.Name = "utfa"
        Me.utfa.Size = New System.Drawing.Size(522, 401)
        Me.utfa.TabIndex = 23
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.Snow
        Me.Panel12.Controls.Add(Me.Panel2)
        Me.Panel12.Controls.Add(Me.Button4)
        Me.Panel12.Controls.Add(Me.Button1)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(522, 60)
        Me.Panel12.TabIndex = 33
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label16)
        Me.Panel2.Controls.Add(Me.mapsett_combo)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel2.Size = New System.Drawing.Size(324, 60)
        Me.Panel2.TabIndex = 36
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(300, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(18, 22)
        Me.Label16.TabIndex = 32
        Me.Label16.Text = "?"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(324, 0)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(124, 60)
        Me.Button4.TabIndex = 25
        Me.Button4.Text = "Drawing Settings"
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.SeaShell
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.rota_lab)
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.rota_cb)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(3, 357)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(256, 40)
        Me.Panel5.TabIndex = 29
        '
        'rota_lab
        '
        Me.rota_lab.BackColor = System.Drawing.Color.White
        Me.rota_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.rota_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rota_lab.ForeColor = System.Drawing.Color.Black
        Me.rota_lab.Location = New System.Drawing.Point(144, 6)
        Me.rota_lab.Name = "rota_lab"
        Me.rota_lab.Size = New System.Drawing.Size(83, 26)
        Me.rota_lab.TabIndex = 47
        Me.rota_lab.Text = "359.9"
        Me.rota_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(232, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(18, 22)
        Me.Label1.TabIndex = 46
        Me.Label1.Text = "?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(271, 8)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 22)
        Me.Label12.TabIndex = 31
        Me.Label12.Text = "?"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'rota_cb
        '
        Me.rota_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rota_cb.Location = New System.Drawing.Point(4, 7)
        Me.rota_cb.Name = "rota_cb"
        Me.rota_cb.Size = New System.Drawing.Size(134, 25)
        Me.rota_cb.TabIndex = 28
        Me.rota_cb.Text = "Use Rotate Angle"
        Me.rota_cb.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rota_cb.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Honeydew
        Me.Panel4.Controls.Add(Me.Button2)
        Me.Panel4.Controls.Add(Me.Button3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(3, 286)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Padding = New System.Windows.Forms.Padding(5)
        Me.Panel4.Size = New System.Drawing.Size(256, 71)
        Me.Panel4.TabIndex = 31
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.ForeColor = System.Drawing.Color.DarkRed
        Me.Button2.Location = New System.Drawing.Point(5, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(149, 61)
        Me.Button2.TabIndex = 33
        Me.Button2.Text = "Open Import" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Map Interface"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.ForeColor = System.Drawing.Color.Black
        Me.Button3.Location = New System.Drawing.Point(154, 5)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(97, 61)
        Me.Button3.TabIndex = 34
        Me.Button3.Text = "Map" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Settings..."
        Me.Button3.UseVisualStyleBackColor = False
        '
        'mcol_lab
        '
        Me.mcol_lab.BackColor = System.Drawing.Color.Blue
        Me.mcol_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.mcol_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mcol_lab.Location = New System.Drawing.Point(186, 9)
        Me.mcol_lab.Name = "mcol_lab"
        Me.mcol_lab.Size = New System.Drawing.Size(54, 25)
        Me.mcol_lab.TabIndex = 39
        Me.mcol_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.LemonChiffon
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Label11)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.disp_order_after_rb)
        Me.Panel3.Controls.Add(Me.disp_order_before_rb)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(3, 74)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(256, 75)
        Me.Panel3.TabIndex = 35
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.DimGray
        Me.Label11.Location = New System.Drawing.Point(-2, -1)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(91, 19)
        Me.Label11.TabIndex = 26
        Me.Label11.Text = "Display Order"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(232, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 22)
        Me.Label6.TabIndex = 25
        Me.Label6.Text = "?"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'disp_order_after_rb
        '
        Me.disp_order_after_rb.AutoSize = True
        Me.disp_order_after_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.disp_order_after_rb.Location = New System.Drawing.Point(22, 43)
        Me.disp_order_after_rb.Name = "disp_order_after_rb"
        Me.disp_order_after_rb.Size = New System.Drawing.Size(183, 22)
        Me.disp_order_after_rb.TabIndex = 24
        Me.disp_order_after_rb.TabStop = True
        Me.disp_order_after_rb.Text = "Draw Map After Objects"
        Me.disp_order_after_rb.UseVisualStyleBackColor = True
        '
        'disp_order_before_rb
        '
        Me.disp_order_before_rb.AutoSize = True
        Me.disp_order_before_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.disp_order_before_rb.Location = New System.Drawing.Point(22, 20)
        Me.disp_order_before_rb.Name = "disp_order_before_rb"
        Me.disp_order_before_rb.Size = New System.Drawing.Size(197, 22)
        Me.disp_order_before_rb.TabIndex = 0
        Me.disp_order_before_rb.TabStop = True
        Me.disp_order_before_rb.Text = "Draw Map Before Objects"
        Me.disp_order_before_rb.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.LemonChiffon
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Label13)
        Me.Panel8.Controls.Add(Me.mu1m_rb)
        Me.Panel8.Controls.Add(Me.mu1mm_rb)
        Me.Panel8.Controls.Add(Me.Label8)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(3, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(256, 71)
        Me.Panel8.TabIndex = 50
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(232, 4)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(18, 22)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "?"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mu1m_rb
        '
        Me.mu1m_rb.AutoSize = True
        Me.mu1m_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mu1m_rb.Location = New System.Drawing.Point(22, 41)
        Me.mu1m_rb.Name = "mu1m_rb"
        Me.mu1m_rb.Size = New System.Drawing.Size(161, 22)
        Me.mu1m_rb.TabIndex = 24
        Me.mu1m_rb.TabStop = True
        Me.mu1m_rb.Text = "1 map unit = 1 meter"
        Me.mu1m_rb.UseVisualStyleBackColor = True
        '
        'mu1mm_rb
        '
        Me.mu1mm_rb.AutoSize = True
        Me.mu1mm_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mu1mm_rb.Location = New System.Drawing.Point(22, 21)
        Me.mu1mm_rb.Name = "mu1mm_rb"
        Me.mu1mm_rb.Size = New System.Drawing.Size(186, 22)
        Me.mu1mm_rb.TabIndex = 0
        Me.mu1mm_rb.TabStop = True
        Me.mu1mm_rb.Text = "1 map unit = 1 millimeter"
        Me.mu1mm_rb.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.DimGray
        Me.Label8.Location = New System.Drawing.Point(-1, 1)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 17)
        Me.Label8.TabIndex = 23
        Me.Label8.Text = "Map Units"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Honeydew
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.dxf_uslt_cb)
        Me.Panel7.Controls.Add(Me.dxf_hatch_cb)
        Me.Panel7.Controls.Add(Me.dxf_bold_cb)
        Me.Panel7.Controls.Add(Me.black_bg_cb)
        Me.Panel7.Controls.Add(Me.mcol_lab)
        Me.Panel7.Controls.Add(Me.dxf_usmc_cb)
        Me.Panel7.Controls.Add(Me.Label10)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel7.Location = New System.Drawing.Point(3, 149)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(256, 137)
        Me.Panel7.TabIndex = 48
        '
        'dxf_hatch_cb
        '
        Me.dxf_hatch_cb.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dxf_hatch_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dxf_hatch_cb.Location = New System.Drawing.Point(1, 103)
        Me.dxf_hatch_cb.Name = "dxf_hatch_cb"
        Me.dxf_hatch_cb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dxf_hatch_cb.Size = New System.Drawing.Size(163, 26)
        Me.dxf_hatch_cb.TabIndex = 49
        Me.dxf_hatch_cb.Text = "Hide DXF Hatches"
        Me.dxf_hatch_cb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dxf_hatch_cb.UseVisualStyleBackColor = True
        '
        'dxf_bold_cb
        '
        Me.dxf_bold_cb.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dxf_bold_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dxf_bold_cb.Location = New System.Drawing.Point(1, 79)
        Me.dxf_bold_cb.Name = "dxf_bold_cb"
        Me.dxf_bold_cb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dxf_bold_cb.Size = New System.Drawing.Size(163, 26)
        Me.dxf_bold_cb.TabIndex = 48
        Me.dxf_bold_cb.Text = "Bold map Lines"
        Me.dxf_bold_cb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dxf_bold_cb.UseVisualStyleBackColor = True
        '
        'black_bg_cb
        '
        Me.black_bg_cb.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.black_bg_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.black_bg_cb.Location = New System.Drawing.Point(0, 56)
        Me.black_bg_cb.Name = "black_bg_cb"
        Me.black_bg_cb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.black_bg_cb.Size = New System.Drawing.Size(164, 24)
        Me.black_bg_cb.TabIndex = 47
        Me.black_bg_cb.Text = "Black Background"
        Me.black_bg_cb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.black_bg_cb.UseVisualStyleBackColor = True
        '
        'dxf_usmc_cb
        '
        Me.dxf_usmc_cb.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dxf_usmc_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dxf_usmc_cb.Location = New System.Drawing.Point(1, 8)
        Me.dxf_usmc_cb.Name = "dxf_usmc_cb"
        Me.dxf_usmc_cb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dxf_usmc_cb.Size = New System.Drawing.Size(163, 26)
        Me.dxf_usmc_cb.TabIndex = 40
        Me.dxf_usmc_cb.Text = "Single Map Colour"
        Me.dxf_usmc_cb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dxf_usmc_cb.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(232, 102)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(18, 22)
        Me.Label10.TabIndex = 45
        Me.Label10.Text = "?"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel11.Controls.Add(Me.Panel4)
        Me.Panel11.Controls.Add(Me.Panel5)
        Me.Panel11.Controls.Add(Me.Panel7)
        Me.Panel11.Controls.Add(Me.Panel3)
        Me.Panel11.Controls.Add(Me.Panel10)
        Me.Panel11.Controls.Add(Me.Panel8)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel11.Size = New System.Drawing.Size(262, 461)
        Me.Panel11.TabIndex = 39
        '
        'dxf_uslt_cb
        '
        Me.dxf_uslt_cb.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dxf_uslt_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dxf_uslt_cb.Location = New System.Drawing.Point(1, 32)
        Me.dxf_uslt_cb.Name = "dxf_uslt_cb"
        Me.dxf_uslt_cb.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dxf_uslt_cb.Size = New System.Drawing.Size(163, 26)
        Me.dxf_uslt_cb.TabIndex = 50
        Me.dxf_uslt_cb.Text = "Single Solid Linetype"
        Me.dxf_uslt_cb.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.dxf_uslt_cb.UseVisualStyleBackColor = True
        '
        'user_mapsett
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(784, 461)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel11)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "user_mapsett"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Map/Object Control Interface"
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents mapsett_combo As System.Windows.Forms.ComboBox
    Friend WithEvents l2_cb As System.Windows.Forms.CheckBox
    Friend WithEvents l2_com As System.Windows.Forms.ComboBox
    Friend WithEvents l1_cb As System.Windows.Forms.CheckBox
    Friend WithEvents l1_com As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents utfa As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents rota_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents disp_order_after_rb As System.Windows.Forms.RadioButton
    Friend WithEvents disp_order_before_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents mcol_lab As System.Windows.Forms.Label
    Friend WithEvents dxf_usmc_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents mu1m_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mu1mm_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents black_bg_cb As System.Windows.Forms.CheckBox
    Friend WithEvents dxf_bold_cb As System.Windows.Forms.CheckBox
    Friend WithEvents rota_lab As System.Windows.Forms.Label
    Friend WithEvents dxf_hatch_cb As System.Windows.Forms.CheckBox
    Friend WithEvents dxf_uslt_cb As System.Windows.Forms.CheckBox
End Class
