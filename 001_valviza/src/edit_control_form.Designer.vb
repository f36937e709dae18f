<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class edit_control_form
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tb_tb = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.etb_tb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.id_tb = New System.Windows.Forms.TextBox()
        Me.dt_lab = New System.Windows.Forms.Label()
        Me.dpf_tb = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.wid_tb = New System.Windows.Forms.TextBox()
        Me.cop_cb = New System.Windows.Forms.CheckBox()
        Me.nfc_cb = New System.Windows.Forms.CheckBox()
        Me.lim_cb = New System.Windows.Forms.CheckBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.min_tb = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.max_tb = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.unit_cb = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ax1_tb = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ax1d_tb = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ax2_tb = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ax2d_tb = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ax3d_tb = New System.Windows.Forms.TextBox()
        Me.cd_lab = New System.Windows.Forms.Label()
        Me.cd_tb = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.canbut = New System.Windows.Forms.Button()
        Me.okbut = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Grid Title:"
        '
        'tb_tb
        '
        Me.tb_tb.Location = New System.Drawing.Point(100, 9)
        Me.tb_tb.MaxLength = 50
        Me.tb_tb.Name = "tb_tb"
        Me.tb_tb.Size = New System.Drawing.Size(170, 20)
        Me.tb_tb.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(285, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Edit Title:"
        '
        'etb_tb
        '
        Me.etb_tb.Location = New System.Drawing.Point(375, 9)
        Me.etb_tb.MaxLength = 50
        Me.etb_tb.Name = "etb_tb"
        Me.etb_tb.Size = New System.Drawing.Size(170, 20)
        Me.etb_tb.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "System Name:"
        '
        'id_tb
        '
        Me.id_tb.Location = New System.Drawing.Point(100, 35)
        Me.id_tb.MaxLength = 50
        Me.id_tb.Name = "id_tb"
        Me.id_tb.Size = New System.Drawing.Size(170, 20)
        Me.id_tb.TabIndex = 5
        '
        'dt_lab
        '
        Me.dt_lab.Location = New System.Drawing.Point(285, 38)
        Me.dt_lab.Name = "dt_lab"
        Me.dt_lab.Size = New System.Drawing.Size(85, 13)
        Me.dt_lab.TabIndex = 6
        Me.dt_lab.Text = "Default Text:"
        '
        'dpf_tb
        '
        Me.dpf_tb.Location = New System.Drawing.Point(375, 35)
        Me.dpf_tb.MaxLength = 199
        Me.dpf_tb.Name = "dpf_tb"
        Me.dpf_tb.Size = New System.Drawing.Size(170, 20)
        Me.dpf_tb.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(10, 64)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(90, 13)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Grid Width:"
        '
        'wid_tb
        '
        Me.wid_tb.Location = New System.Drawing.Point(100, 61)
        Me.wid_tb.MaxLength = 4
        Me.wid_tb.Name = "wid_tb"
        Me.wid_tb.Size = New System.Drawing.Size(60, 20)
        Me.wid_tb.TabIndex = 9
        '
        'cop_cb
        '
        Me.cop_cb.Location = New System.Drawing.Point(185, 62)
        Me.cop_cb.Name = "cop_cb"
        Me.cop_cb.Size = New System.Drawing.Size(150, 17)
        Me.cop_cb.TabIndex = 10
        Me.cop_cb.Text = "Clear when Copied"
        Me.cop_cb.UseVisualStyleBackColor = True
        '
        'nfc_cb
        '
        Me.nfc_cb.Location = New System.Drawing.Point(375, 62)
        Me.nfc_cb.Name = "nfc_cb"
        Me.nfc_cb.Size = New System.Drawing.Size(170, 17)
        Me.nfc_cb.TabIndex = 11
        Me.nfc_cb.Text = "No Number Check"
        Me.nfc_cb.UseVisualStyleBackColor = True
        '
        'lim_cb
        '
        Me.lim_cb.Location = New System.Drawing.Point(10, 88)
        Me.lim_cb.Name = "lim_cb"
        Me.lim_cb.Size = New System.Drawing.Size(85, 17)
        Me.lim_cb.TabIndex = 12
        Me.lim_cb.Text = "Use Limits"
        Me.lim_cb.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(100, 91)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(30, 13)
        Me.Label6.TabIndex = 13
        Me.Label6.Text = "Min:"
        '
        'min_tb
        '
        Me.min_tb.Location = New System.Drawing.Point(135, 88)
        Me.min_tb.MaxLength = 12
        Me.min_tb.Name = "min_tb"
        Me.min_tb.Size = New System.Drawing.Size(70, 20)
        Me.min_tb.TabIndex = 14
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(215, 91)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(30, 13)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Max:"
        '
        'max_tb
        '
        Me.max_tb.Location = New System.Drawing.Point(250, 88)
        Me.max_tb.MaxLength = 12
        Me.max_tb.Name = "max_tb"
        Me.max_tb.Size = New System.Drawing.Size(70, 20)
        Me.max_tb.TabIndex = 16
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(335, 91)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(35, 13)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Units:"
        '
        'unit_cb
        '
        Me.unit_cb.Location = New System.Drawing.Point(375, 88)
        Me.unit_cb.Name = "unit_cb"
        Me.unit_cb.Size = New System.Drawing.Size(170, 21)
        Me.unit_cb.TabIndex = 18
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(10, 117)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 13)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Button 1:"
        '
        'ax1_tb
        '
        Me.ax1_tb.Location = New System.Drawing.Point(100, 114)
        Me.ax1_tb.MaxLength = 2
        Me.ax1_tb.Name = "ax1_tb"
        Me.ax1_tb.Size = New System.Drawing.Size(40, 20)
        Me.ax1_tb.TabIndex = 20
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(150, 117)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(35, 13)
        Me.Label10.TabIndex = 21
        Me.Label10.Text = "Data:"
        '
        'ax1d_tb
        '
        Me.ax1d_tb.Location = New System.Drawing.Point(185, 114)
        Me.ax1d_tb.MaxLength = 199
        Me.ax1d_tb.Name = "ax1d_tb"
        Me.ax1d_tb.Size = New System.Drawing.Size(85, 20)
        Me.ax1d_tb.TabIndex = 22
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(285, 117)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 13)
        Me.Label11.TabIndex = 23
        Me.Label11.Text = "Button 2:"
        '
        'ax2_tb
        '
        Me.ax2_tb.Location = New System.Drawing.Point(375, 114)
        Me.ax2_tb.MaxLength = 2
        Me.ax2_tb.Name = "ax2_tb"
        Me.ax2_tb.Size = New System.Drawing.Size(40, 20)
        Me.ax2_tb.TabIndex = 24
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(420, 117)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(35, 13)
        Me.Label12.TabIndex = 25
        Me.Label12.Text = "Data:"
        '
        'ax2d_tb
        '
        Me.ax2d_tb.Location = New System.Drawing.Point(455, 114)
        Me.ax2d_tb.MaxLength = 199
        Me.ax2d_tb.Name = "ax2d_tb"
        Me.ax2d_tb.Size = New System.Drawing.Size(90, 20)
        Me.ax2d_tb.TabIndex = 26
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(10, 143)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(90, 13)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Aux Field:"
        '
        'ax3d_tb
        '
        Me.ax3d_tb.Location = New System.Drawing.Point(100, 140)
        Me.ax3d_tb.MaxLength = 50
        Me.ax3d_tb.Name = "ax3d_tb"
        Me.ax3d_tb.Size = New System.Drawing.Size(170, 20)
        Me.ax3d_tb.TabIndex = 28
        '
        'cd_lab
        '
        Me.cd_lab.Location = New System.Drawing.Point(10, 168)
        Me.cd_lab.Name = "cd_lab"
        Me.cd_lab.Size = New System.Drawing.Size(535, 30)
        Me.cd_lab.TabIndex = 29
        Me.cd_lab.Text = "Control Data:"
        '
        'cd_tb
        '
        Me.cd_tb.Location = New System.Drawing.Point(10, 200)
        Me.cd_tb.AcceptsReturn = True
        Me.cd_tb.MaxLength = 0
        Me.cd_tb.Multiline = True
        Me.cd_tb.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.cd_tb.Name = "cd_tb"
        Me.cd_tb.Size = New System.Drawing.Size(535, 260)
        Me.cd_tb.TabIndex = 30
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.canbut)
        Me.Panel1.Controls.Add(Me.okbut)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 465)
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(555, 45)
        Me.Panel1.TabIndex = 31
        '
        'canbut
        '
        Me.canbut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.canbut.Dock = System.Windows.Forms.DockStyle.Left
        Me.canbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.canbut.Location = New System.Drawing.Point(4, 4)
        Me.canbut.Name = "canbut"
        Me.canbut.Size = New System.Drawing.Size(119, 37)
        Me.canbut.TabIndex = 32
        Me.canbut.Text = "Cancel"
        Me.canbut.UseVisualStyleBackColor = True
        '
        'okbut
        '
        Me.okbut.Dock = System.Windows.Forms.DockStyle.Right
        Me.okbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okbut.Location = New System.Drawing.Point(0, 4)
        Me.okbut.Name = "okbut"
        Me.okbut.Size = New System.Drawing.Size(120, 37)
        Me.okbut.TabIndex = 33
        Me.okbut.Text = "OK"
        Me.okbut.UseVisualStyleBackColor = True
        '
        'edit_control_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.canbut
        Me.ClientSize = New System.Drawing.Size(555, 510)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cd_tb)
        Me.Controls.Add(Me.cd_lab)
        Me.Controls.Add(Me.ax3d_tb)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.ax2d_tb)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.ax2_tb)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.ax1d_tb)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.ax1_tb)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.unit_cb)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.max_tb)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.min_tb)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.lim_cb)
        Me.Controls.Add(Me.nfc_cb)
        Me.Controls.Add(Me.cop_cb)
        Me.Controls.Add(Me.wid_tb)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.dpf_tb)
        Me.Controls.Add(Me.dt_lab)
        Me.Controls.Add(Me.id_tb)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.etb_tb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tb_tb)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "edit_control_form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Field Settings"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tb_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents etb_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents id_tb As System.Windows.Forms.TextBox
    Friend WithEvents dt_lab As System.Windows.Forms.Label
    Friend WithEvents dpf_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents wid_tb As System.Windows.Forms.TextBox
    Friend WithEvents cop_cb As System.Windows.Forms.CheckBox
    Friend WithEvents nfc_cb As System.Windows.Forms.CheckBox
    Friend WithEvents lim_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents min_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents max_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents unit_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ax1_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ax1d_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ax2_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ax2d_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ax3d_tb As System.Windows.Forms.TextBox
    Friend WithEvents cd_lab As System.Windows.Forms.Label
    Friend WithEvents cd_tb As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents canbut As System.Windows.Forms.Button
    Friend WithEvents okbut As System.Windows.Forms.Button
End Class
