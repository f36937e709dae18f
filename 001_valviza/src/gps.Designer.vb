<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class gps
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
        Me.components = New System.ComponentModel.Container()
        Me.raux_butt = New System.Windows.Forms.Button()
        Me.aux_butt = New System.Windows.Forms.Button()
        Me.canbut = New System.Windows.Forms.Button()
        Me.pf_lb = New System.Windows.Forms.ListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.store_pana = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.store_bp_rb = New System.Windows.Forms.RadioButton()
        Me.store_raw_rb = New System.Windows.Forms.RadioButton()
        Me.conv_pana = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.conv_utm_rb = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.conv_os_rb = New System.Windows.Forms.RadioButton()
        Me.conv_no_rb = New System.Windows.Forms.RadioButton()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.oup_lab = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.gps_read_timer = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.store_pana.SuspendLayout()
        Me.conv_pana.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.SuspendLayout()
        '
        'raux_butt
        '
        Me.raux_butt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.raux_butt.Location = New System.Drawing.Point(11, 350)
        Me.raux_butt.Name = "raux_butt"
        Me.raux_butt.Size = New System.Drawing.Size(127, 29)
        Me.raux_butt.TabIndex = 11
        Me.raux_butt.Text = "Refresh List"
        Me.raux_butt.UseVisualStyleBackColor = True
        '
        'aux_butt
        '
        Me.aux_butt.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.aux_butt.Location = New System.Drawing.Point(11, 385)
        Me.aux_butt.Name = "aux_butt"
        Me.aux_butt.Size = New System.Drawing.Size(128, 35)
        Me.aux_butt.TabIndex = 10
        Me.aux_butt.Text = "Connect"
        Me.aux_butt.UseVisualStyleBackColor = True
        '
        'canbut
        '
        Me.canbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.canbut.Location = New System.Drawing.Point(14, 5)
        Me.canbut.Name = "canbut"
        Me.canbut.Size = New System.Drawing.Size(135, 35)
        Me.canbut.TabIndex = 9
        Me.canbut.Text = "Cancel"
        Me.canbut.UseVisualStyleBackColor = True
        '
        'pf_lb
        '
        Me.pf_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pf_lb.FormattingEnabled = True
        Me.pf_lb.ItemHeight = 18
        Me.pf_lb.Location = New System.Drawing.Point(3, 30)
        Me.pf_lb.Name = "pf_lb"
        Me.pf_lb.Size = New System.Drawing.Size(148, 310)
        Me.pf_lb.TabIndex = 6
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Lavender
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label55)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.pf_lb)
        Me.Panel1.Controls.Add(Me.aux_butt)
        Me.Panel1.Controls.Add(Me.raux_butt)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(159, 427)
        Me.Panel1.TabIndex = 12
        '
        'Label55
        '
        Me.Label55.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label55.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label55.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label55.Location = New System.Drawing.Point(131, 3)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(18, 22)
        Me.Label55.TabIndex = 87
        Me.Label55.Text = "?"
        Me.Label55.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(106, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Select COM Port"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Controls.Add(Me.canbut)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 427)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(934, 48)
        Me.Panel2.TabIndex = 13
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(764, 5)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(147, 35)
        Me.Button1.TabIndex = 10
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.Ivory
        Me.Panel3.Controls.Add(Me.Panel4)
        Me.Panel3.Controls.Add(Me.Panel6)
        Me.Panel3.Controls.Add(Me.Panel1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(934, 427)
        Me.Panel3.TabIndex = 14
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label9)
        Me.Panel4.Controls.Add(Me.store_pana)
        Me.Panel4.Controls.Add(Me.conv_pana)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(159, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(489, 427)
        Me.Panel4.TabIndex = 13
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(298, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(181, 22)
        Me.Label9.TabIndex = 88
        Me.Label9.Text = "Important - Please read"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'store_pana
        '
        Me.store_pana.BackColor = System.Drawing.Color.SeaShell
        Me.store_pana.Controls.Add(Me.Label8)
        Me.store_pana.Controls.Add(Me.Label5)
        Me.store_pana.Controls.Add(Me.Label4)
        Me.store_pana.Controls.Add(Me.store_bp_rb)
        Me.store_pana.Controls.Add(Me.store_raw_rb)
        Me.store_pana.Location = New System.Drawing.Point(3, 276)
        Me.store_pana.Name = "store_pana"
        Me.store_pana.Size = New System.Drawing.Size(480, 129)
        Me.store_pana.TabIndex = 2
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(458, 45)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(18, 22)
        Me.Label8.TabIndex = 88
        Me.Label8.Text = "?"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(458, 84)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 22)
        Me.Label5.TabIndex = 87
        Me.Label5.Text = "?"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label4.Location = New System.Drawing.Point(6, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(223, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Select storage method when plotting"
        '
        'store_bp_rb
        '
        Me.store_bp_rb.AutoSize = True
        Me.store_bp_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.store_bp_rb.Location = New System.Drawing.Point(8, 82)
        Me.store_bp_rb.Name = "store_bp_rb"
        Me.store_bp_rb.Size = New System.Drawing.Size(409, 24)
        Me.store_bp_rb.TabIndex = 2
        Me.store_bp_rb.TabStop = True
        Me.store_bp_rb.Text = "Use Basepoint and store data as Map coordinates (m)"
        Me.store_bp_rb.UseVisualStyleBackColor = True
        '
        'store_raw_rb
        '
        Me.store_raw_rb.AutoSize = True
        Me.store_raw_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.store_raw_rb.Location = New System.Drawing.Point(8, 43)
        Me.store_raw_rb.Name = "store_raw_rb"
        Me.store_raw_rb.Size = New System.Drawing.Size(141, 24)
        Me.store_raw_rb.TabIndex = 1
        Me.store_raw_rb.TabStop = True
        Me.store_raw_rb.Text = "Store Raw Data"
        Me.store_raw_rb.UseVisualStyleBackColor = True
        '
        'conv_pana
        '
        Me.conv_pana.BackColor = System.Drawing.Color.LightGoldenrodYellow
        Me.conv_pana.Controls.Add(Me.Label7)
        Me.conv_pana.Controls.Add(Me.Label6)
        Me.conv_pana.Controls.Add(Me.Label2)
        Me.conv_pana.Controls.Add(Me.conv_utm_rb)
        Me.conv_pana.Controls.Add(Me.Label3)
        Me.conv_pana.Controls.Add(Me.conv_os_rb)
        Me.conv_pana.Controls.Add(Me.conv_no_rb)
        Me.conv_pana.Location = New System.Drawing.Point(3, 47)
        Me.conv_pana.Name = "conv_pana"
        Me.conv_pana.Size = New System.Drawing.Size(480, 210)
        Me.conv_pana.TabIndex = 1
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(458, 130)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(18, 22)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "?"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(458, 82)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(18, 22)
        Me.Label6.TabIndex = 88
        Me.Label6.Text = "?"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(458, 38)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 22)
        Me.Label2.TabIndex = 87
        Me.Label2.Text = "?"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'conv_utm_rb
        '
        Me.conv_utm_rb.AutoSize = True
        Me.conv_utm_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.conv_utm_rb.Location = New System.Drawing.Point(8, 80)
        Me.conv_utm_rb.Name = "conv_utm_rb"
        Me.conv_utm_rb.Size = New System.Drawing.Size(287, 24)
        Me.conv_utm_rb.TabIndex = 4
        Me.conv_utm_rb.TabStop = True
        Me.conv_utm_rb.Text = "Convert to UTM Easting/Northing (m)"
        Me.conv_utm_rb.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.MidnightBlue
        Me.Label3.Location = New System.Drawing.Point(6, 4)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(127, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Conversion  Method"
        '
        'conv_os_rb
        '
        Me.conv_os_rb.AutoSize = True
        Me.conv_os_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.conv_os_rb.Location = New System.Drawing.Point(8, 36)
        Me.conv_os_rb.Name = "conv_os_rb"
        Me.conv_os_rb.Size = New System.Drawing.Size(375, 24)
        Me.conv_os_rb.TabIndex = 1
        Me.conv_os_rb.TabStop = True
        Me.conv_os_rb.Text = "Convert to Ordnance Survey Easting/Northing (m)"
        Me.conv_os_rb.UseVisualStyleBackColor = True
        '
        'conv_no_rb
        '
        Me.conv_no_rb.AutoSize = True
        Me.conv_no_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.conv_no_rb.Location = New System.Drawing.Point(8, 128)
        Me.conv_no_rb.Name = "conv_no_rb"
        Me.conv_no_rb.Size = New System.Drawing.Size(432, 24)
        Me.conv_no_rb.TabIndex = 0
        Me.conv_no_rb.TabStop = True
        Me.conv_no_rb.Text = "NO conversion, use as GPS Longitude/Latitude (degrees)"
        Me.conv_no_rb.UseVisualStyleBackColor = True
        '
        'Panel6
        '
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel6.Controls.Add(Me.oup_lab)
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel6.Location = New System.Drawing.Point(648, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(286, 427)
        Me.Panel6.TabIndex = 14
        '
        'oup_lab
        '
        Me.oup_lab.BackColor = System.Drawing.Color.GhostWhite
        Me.oup_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.oup_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.oup_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.oup_lab.Location = New System.Drawing.Point(0, 0)
        Me.oup_lab.Name = "oup_lab"
        Me.oup_lab.Size = New System.Drawing.Size(284, 384)
        Me.oup_lab.TabIndex = 8
        Me.oup_lab.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.Button2)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel7.Location = New System.Drawing.Point(0, 384)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(284, 41)
        Me.Panel7.TabIndex = 9
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(80, 7)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(127, 29)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "Copy"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'gps_read_timer
        '
        Me.gps_read_timer.Interval = 1000
        '
        'gps
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(934, 475)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "gps"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "GPS Console"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.store_pana.ResumeLayout(False)
        Me.store_pana.PerformLayout()
        Me.conv_pana.ResumeLayout(False)
        Me.conv_pana.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents raux_butt As System.Windows.Forms.Button
    Friend WithEvents aux_butt As System.Windows.Forms.Button
    Friend WithEvents canbut As System.Windows.Forms.Button
    Friend WithEvents pf_lb As System.Windows.Forms.ListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents gps_read_timer As System.Windows.Forms.Timer
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents oup_lab As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents store_pana As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents store_bp_rb As System.Windows.Forms.RadioButton
    Friend WithEvents store_raw_rb As System.Windows.Forms.RadioButton
    Friend WithEvents conv_pana As System.Windows.Forms.Panel
    Friend WithEvents conv_utm_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents conv_os_rb As System.Windows.Forms.RadioButton
    Friend WithEvents conv_no_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
End Class
