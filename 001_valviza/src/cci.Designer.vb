<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cci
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
        Me.dsc_lab = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.scii_tb_lab = New System.Windows.Forms.Label()
        Me.lb_22 = New System.Windows.Forms.Label()
        Me.lb_21 = New System.Windows.Forms.Label()
        Me.lb_20 = New System.Windows.Forms.Label()
        Me.lb_18 = New System.Windows.Forms.Label()
        Me.lb_16 = New System.Windows.Forms.Label()
        Me.lb_19 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.lb_17 = New System.Windows.Forms.Label()
        Me.lb_15 = New System.Windows.Forms.Label()
        Me.lb_14 = New System.Windows.Forms.Label()
        Me.lb_12 = New System.Windows.Forms.Label()
        Me.lb_13 = New System.Windows.Forms.Label()
        Me.lb_11 = New System.Windows.Forms.Label()
        Me.lb_9 = New System.Windows.Forms.Label()
        Me.lb_8 = New System.Windows.Forms.Label()
        Me.lb_7 = New System.Windows.Forms.Label()
        Me.lb_6 = New System.Windows.Forms.Label()
        Me.lb_5 = New System.Windows.Forms.Label()
        Me.lb_4 = New System.Windows.Forms.Label()
        Me.lb_3 = New System.Windows.Forms.Label()
        Me.lb_2 = New System.Windows.Forms.Label()
        Me.lb_1 = New System.Windows.Forms.Label()
        Me.cd = New System.Windows.Forms.ColorDialog()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lb_10 = New System.Windows.Forms.Label()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.scii_lab = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'dsc_lab
        '
        Me.dsc_lab.AutoEllipsis = True
        Me.dsc_lab.BackColor = System.Drawing.Color.White
        Me.dsc_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.dsc_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dsc_lab.Location = New System.Drawing.Point(391, 12)
        Me.dsc_lab.Name = "dsc_lab"
        Me.dsc_lab.Size = New System.Drawing.Size(110, 31)
        Me.dsc_lab.TabIndex = 108
        Me.dsc_lab.Text = "Modify"
        Me.dsc_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.Location = New System.Drawing.Point(142, 16)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(243, 20)
        Me.Label23.TabIndex = 107
        Me.Label23.Text = "Define System Colour:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'scii_tb_lab
        '
        Me.scii_tb_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scii_tb_lab.Location = New System.Drawing.Point(142, 51)
        Me.scii_tb_lab.Name = "scii_tb_lab"
        Me.scii_tb_lab.Size = New System.Drawing.Size(243, 20)
        Me.scii_tb_lab.TabIndex = 105
        Me.scii_tb_lab.Text = "Enter AutoCAD ACI Value:"
        Me.scii_tb_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lb_22
        '
        Me.lb_22.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.lb_22.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_22.Location = New System.Drawing.Point(525, 138)
        Me.lb_22.Name = "lb_22"
        Me.lb_22.Size = New System.Drawing.Size(137, 28)
        Me.lb_22.TabIndex = 120
        Me.lb_22.Text = "252 - Dark Grey"
        Me.lb_22.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_21
        '
        Me.lb_21.BackColor = System.Drawing.Color.Purple
        Me.lb_21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_21.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_21.Location = New System.Drawing.Point(525, 94)
        Me.lb_21.Name = "lb_21"
        Me.lb_21.Size = New System.Drawing.Size(137, 28)
        Me.lb_21.TabIndex = 119
        Me.lb_21.Text = "204 - Dark Purple"
        Me.lb_21.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_20
        '
        Me.lb_20.BackColor = System.Drawing.Color.DarkOrchid
        Me.lb_20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_20.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_20.Location = New System.Drawing.Point(525, 53)
        Me.lb_20.Name = "lb_20"
        Me.lb_20.Size = New System.Drawing.Size(137, 28)
        Me.lb_20.TabIndex = 118
        Me.lb_20.Text = "200 - Purple"
        Me.lb_20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_18
        '
        Me.lb_18.BackColor = System.Drawing.Color.CadetBlue
        Me.lb_18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_18.Location = New System.Drawing.Point(353, 225)
        Me.lb_18.Name = "lb_18"
        Me.lb_18.Size = New System.Drawing.Size(137, 28)
        Me.lb_18.TabIndex = 117
        Me.lb_18.Text = "144 - Blue/Grey"
        Me.lb_18.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_16
        '
        Me.lb_16.BackColor = System.Drawing.Color.LightCyan
        Me.lb_16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_16.Location = New System.Drawing.Point(353, 138)
        Me.lb_16.Name = "lb_16"
        Me.lb_16.Size = New System.Drawing.Size(137, 28)
        Me.lb_16.TabIndex = 116
        Me.lb_16.Text = "131 - Light Cyan"
        Me.lb_16.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_19
        '
        Me.lb_19.BackColor = System.Drawing.Color.LightBlue
        Me.lb_19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_19.Location = New System.Drawing.Point(525, 13)
        Me.lb_19.Name = "lb_19"
        Me.lb_19.Size = New System.Drawing.Size(137, 28)
        Me.lb_19.TabIndex = 115
        Me.lb_19.Text = "150 - Light Blue"
        Me.lb_19.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label44
        '
        Me.Label44.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label44.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label44.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label44.Location = New System.Drawing.Point(651, 230)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(25, 32)
        Me.Label44.TabIndex = 98
        Me.Label44.Text = "?"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_17
        '
        Me.lb_17.BackColor = System.Drawing.Color.SkyBlue
        Me.lb_17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_17.Location = New System.Drawing.Point(353, 182)
        Me.lb_17.Name = "lb_17"
        Me.lb_17.Size = New System.Drawing.Size(137, 28)
        Me.lb_17.TabIndex = 114
        Me.lb_17.Text = "140 - Sky Blue"
        Me.lb_17.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_15
        '
        Me.lb_15.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lb_15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_15.Location = New System.Drawing.Point(353, 94)
        Me.lb_15.Name = "lb_15"
        Me.lb_15.Size = New System.Drawing.Size(137, 28)
        Me.lb_15.TabIndex = 113
        Me.lb_15.Text = "84 - V/Dark Green"
        Me.lb_15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_14
        '
        Me.lb_14.BackColor = System.Drawing.Color.DarkGreen
        Me.lb_14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_14.Location = New System.Drawing.Point(353, 53)
        Me.lb_14.Name = "lb_14"
        Me.lb_14.Size = New System.Drawing.Size(137, 28)
        Me.lb_14.TabIndex = 112
        Me.lb_14.Text = "82 - Dark Green"
        Me.lb_14.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_12
        '
        Me.lb_12.BackColor = System.Drawing.Color.Chocolate
        Me.lb_12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_12.Location = New System.Drawing.Point(188, 225)
        Me.lb_12.Name = "lb_12"
        Me.lb_12.Size = New System.Drawing.Size(137, 28)
        Me.lb_12.TabIndex = 111
        Me.lb_12.Text = "32 - Brown"
        Me.lb_12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_13
        '
        Me.lb_13.BackColor = System.Drawing.Color.NavajoWhite
        Me.lb_13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_13.Location = New System.Drawing.Point(353, 13)
        Me.lb_13.Name = "lb_13"
        Me.lb_13.Size = New System.Drawing.Size(137, 28)
        Me.lb_13.TabIndex = 110
        Me.lb_13.Text = "40 - Light Orange"
        Me.lb_13.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_11
        '
        Me.lb_11.BackColor = System.Drawing.Color.DarkOrange
        Me.lb_11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_11.Location = New System.Drawing.Point(188, 182)
        Me.lb_11.Name = "lb_11"
        Me.lb_11.Size = New System.Drawing.Size(137, 28)
        Me.lb_11.TabIndex = 109
        Me.lb_11.Text = "30 - Orange"
        Me.lb_11.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_9
        '
        Me.lb_9.BackColor = System.Drawing.Color.LightGray
        Me.lb_9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_9.Location = New System.Drawing.Point(188, 94)
        Me.lb_9.Name = "lb_9"
        Me.lb_9.Size = New System.Drawing.Size(137, 28)
        Me.lb_9.TabIndex = 107
        Me.lb_9.Text = "9 - Light Grey"
        Me.lb_9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_8
        '
        Me.lb_8.BackColor = System.Drawing.Color.DimGray
        Me.lb_8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_8.Location = New System.Drawing.Point(188, 53)
        Me.lb_8.Name = "lb_8"
        Me.lb_8.Size = New System.Drawing.Size(137, 28)
        Me.lb_8.TabIndex = 106
        Me.lb_8.Text = "8 - Grey"
        Me.lb_8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_7
        '
        Me.lb_7.BackColor = System.Drawing.Color.Black
        Me.lb_7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_7.Location = New System.Drawing.Point(188, 13)
        Me.lb_7.Name = "lb_7"
        Me.lb_7.Size = New System.Drawing.Size(137, 28)
        Me.lb_7.TabIndex = 105
        Me.lb_7.Text = "7 - Black/White"
        Me.lb_7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_6
        '
        Me.lb_6.BackColor = System.Drawing.Color.Magenta
        Me.lb_6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_6.Location = New System.Drawing.Point(22, 225)
        Me.lb_6.Name = "lb_6"
        Me.lb_6.Size = New System.Drawing.Size(137, 28)
        Me.lb_6.TabIndex = 104
        Me.lb_6.Text = "6 - Magenta"
        Me.lb_6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_5
        '
        Me.lb_5.BackColor = System.Drawing.Color.Blue
        Me.lb_5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_5.Location = New System.Drawing.Point(22, 182)
        Me.lb_5.Name = "lb_5"
        Me.lb_5.Size = New System.Drawing.Size(137, 28)
        Me.lb_5.TabIndex = 103
        Me.lb_5.Text = "5- Blue"
        Me.lb_5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_4
        '
        Me.lb_4.BackColor = System.Drawing.Color.Cyan
        Me.lb_4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_4.Location = New System.Drawing.Point(22, 138)
        Me.lb_4.Name = "lb_4"
        Me.lb_4.Size = New System.Drawing.Size(137, 28)
        Me.lb_4.TabIndex = 102
        Me.lb_4.Text = "4 - Cyan"
        Me.lb_4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_3
        '
        Me.lb_3.BackColor = System.Drawing.Color.Lime
        Me.lb_3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_3.Location = New System.Drawing.Point(22, 94)
        Me.lb_3.Name = "lb_3"
        Me.lb_3.Size = New System.Drawing.Size(137, 28)
        Me.lb_3.TabIndex = 101
        Me.lb_3.Text = "3 - Green"
        Me.lb_3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_2
        '
        Me.lb_2.BackColor = System.Drawing.Color.Yellow
        Me.lb_2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_2.Location = New System.Drawing.Point(22, 53)
        Me.lb_2.Name = "lb_2"
        Me.lb_2.Size = New System.Drawing.Size(137, 28)
        Me.lb_2.TabIndex = 100
        Me.lb_2.Text = "2 - Yellow"
        Me.lb_2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lb_1
        '
        Me.lb_1.BackColor = System.Drawing.Color.Red
        Me.lb_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_1.Location = New System.Drawing.Point(22, 13)
        Me.lb_1.Name = "lb_1"
        Me.lb_1.Size = New System.Drawing.Size(137, 28)
        Me.lb_1.TabIndex = 99
        Me.lb_1.Text = "1 - Red"
        Me.lb_1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(558, 36)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(119, 42)
        Me.Button1.TabIndex = 103
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.GhostWhite
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lb_22)
        Me.Panel1.Controls.Add(Me.lb_21)
        Me.Panel1.Controls.Add(Me.lb_20)
        Me.Panel1.Controls.Add(Me.lb_18)
        Me.Panel1.Controls.Add(Me.lb_16)
        Me.Panel1.Controls.Add(Me.lb_19)
        Me.Panel1.Controls.Add(Me.Label44)
        Me.Panel1.Controls.Add(Me.lb_17)
        Me.Panel1.Controls.Add(Me.lb_15)
        Me.Panel1.Controls.Add(Me.lb_14)
        Me.Panel1.Controls.Add(Me.lb_12)
        Me.Panel1.Controls.Add(Me.lb_13)
        Me.Panel1.Controls.Add(Me.lb_11)
        Me.Panel1.Controls.Add(Me.lb_10)
        Me.Panel1.Controls.Add(Me.lb_9)
        Me.Panel1.Controls.Add(Me.lb_8)
        Me.Panel1.Controls.Add(Me.lb_7)
        Me.Panel1.Controls.Add(Me.lb_6)
        Me.Panel1.Controls.Add(Me.lb_5)
        Me.Panel1.Controls.Add(Me.lb_4)
        Me.Panel1.Controls.Add(Me.lb_3)
        Me.Panel1.Controls.Add(Me.lb_2)
        Me.Panel1.Controls.Add(Me.lb_1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(685, 266)
        Me.Panel1.TabIndex = 102
        '
        'lb_10
        '
        Me.lb_10.BackColor = System.Drawing.Color.OrangeRed
        Me.lb_10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lb_10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lb_10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lb_10.Location = New System.Drawing.Point(188, 138)
        Me.lb_10.Name = "lb_10"
        Me.lb_10.Size = New System.Drawing.Size(137, 28)
        Me.lb_10.TabIndex = 108
        Me.lb_10.Text = "20 - Red/Orange"
        Me.lb_10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button2
        '
        Me.Button2.Location = New System.Drawing.Point(12, 36)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(95, 42)
        Me.Button2.TabIndex = 104
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.scii_lab)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.dsc_lab)
        Me.Panel2.Controls.Add(Me.Button2)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.scii_tb_lab)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 266)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(685, 88)
        Me.Panel2.TabIndex = 109
        '
        'scii_lab
        '
        Me.scii_lab.AutoEllipsis = True
        Me.scii_lab.BackColor = System.Drawing.Color.White
        Me.scii_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.scii_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.scii_lab.Location = New System.Drawing.Point(391, 48)
        Me.scii_lab.Name = "scii_lab"
        Me.scii_lab.Size = New System.Drawing.Size(110, 31)
        Me.scii_lab.TabIndex = 109
        Me.scii_lab.Text = "Modify"
        Me.scii_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cci
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(685, 354)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "cci"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select  Colour and ACI "
        Me.Panel1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dsc_lab As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents scii_tb_lab As System.Windows.Forms.Label
    Friend WithEvents lb_22 As System.Windows.Forms.Label
    Friend WithEvents lb_21 As System.Windows.Forms.Label
    Friend WithEvents lb_20 As System.Windows.Forms.Label
    Friend WithEvents lb_18 As System.Windows.Forms.Label
    Friend WithEvents lb_16 As System.Windows.Forms.Label
    Friend WithEvents lb_19 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents lb_17 As System.Windows.Forms.Label
    Friend WithEvents lb_15 As System.Windows.Forms.Label
    Friend WithEvents lb_14 As System.Windows.Forms.Label
    Friend WithEvents lb_12 As System.Windows.Forms.Label
    Friend WithEvents lb_13 As System.Windows.Forms.Label
    Friend WithEvents lb_11 As System.Windows.Forms.Label
    Friend WithEvents lb_9 As System.Windows.Forms.Label
    Friend WithEvents lb_8 As System.Windows.Forms.Label
    Friend WithEvents lb_7 As System.Windows.Forms.Label
    Friend WithEvents lb_6 As System.Windows.Forms.Label
    Friend WithEvents lb_5 As System.Windows.Forms.Label
    Friend WithEvents lb_4 As System.Windows.Forms.Label
    Friend WithEvents lb_3 As System.Windows.Forms.Label
    Friend WithEvents lb_2 As System.Windows.Forms.Label
    Friend WithEvents lb_1 As System.Windows.Forms.Label
    Friend WithEvents cd As System.Windows.Forms.ColorDialog
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lb_10 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents scii_lab As System.Windows.Forms.Label
End Class
