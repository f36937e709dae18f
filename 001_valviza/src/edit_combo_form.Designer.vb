<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class edit_combo_form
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
        Me.simple_dd_list_rb = New System.Windows.Forms.RadioButton()
        Me.multiple_dd_list_rb = New System.Windows.Forms.RadioButton()
        Me.as_cb = New System.Windows.Forms.CheckBox()
        Me.cop_cb = New System.Windows.Forms.CheckBox()
        Me.ent_tb = New System.Windows.Forms.TextBox()
        Me.add_but = New System.Windows.Forms.Button()
        Me.ec_lb = New System.Windows.Forms.ListBox()
        Me.mu_but = New System.Windows.Forms.Button()
        Me.md_but = New System.Windows.Forms.Button()
        Me.del_but = New System.Windows.Forms.Button()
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
        Me.tb_tb.Location = New System.Drawing.Point(110, 9)
        Me.tb_tb.MaxLength = 50
        Me.tb_tb.Name = "tb_tb"
        Me.tb_tb.Size = New System.Drawing.Size(150, 20)
        Me.tb_tb.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(270, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Edit Title:"
        '
        'etb_tb
        '
        Me.etb_tb.Location = New System.Drawing.Point(350, 9)
        Me.etb_tb.MaxLength = 50
        Me.etb_tb.Name = "etb_tb"
        Me.etb_tb.Size = New System.Drawing.Size(150, 20)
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
        Me.id_tb.Location = New System.Drawing.Point(110, 35)
        Me.id_tb.MaxLength = 50
        Me.id_tb.Name = "id_tb"
        Me.id_tb.Size = New System.Drawing.Size(150, 20)
        Me.id_tb.TabIndex = 5
        '
        'dt_lab
        '
        Me.dt_lab.Location = New System.Drawing.Point(270, 38)
        Me.dt_lab.Name = "dt_lab"
        Me.dt_lab.Size = New System.Drawing.Size(75, 13)
        Me.dt_lab.TabIndex = 6
        Me.dt_lab.Text = "Default Text:"
        '
        'dpf_tb
        '
        Me.dpf_tb.Location = New System.Drawing.Point(350, 35)
        Me.dpf_tb.MaxLength = 199
        Me.dpf_tb.Name = "dpf_tb"
        Me.dpf_tb.Size = New System.Drawing.Size(150, 20)
        Me.dpf_tb.TabIndex = 7
        '
        'simple_dd_list_rb
        '
        Me.simple_dd_list_rb.Location = New System.Drawing.Point(10, 62)
        Me.simple_dd_list_rb.Name = "simple_dd_list_rb"
        Me.simple_dd_list_rb.Size = New System.Drawing.Size(230, 20)
        Me.simple_dd_list_rb.TabIndex = 8
        Me.simple_dd_list_rb.Text = "Dropdown List (single choice)"
        Me.simple_dd_list_rb.UseVisualStyleBackColor = True
        '
        'multiple_dd_list_rb
        '
        Me.multiple_dd_list_rb.Location = New System.Drawing.Point(250, 62)
        Me.multiple_dd_list_rb.Name = "multiple_dd_list_rb"
        Me.multiple_dd_list_rb.Size = New System.Drawing.Size(230, 20)
        Me.multiple_dd_list_rb.TabIndex = 9
        Me.multiple_dd_list_rb.Text = "Multiple Pick List"
        Me.multiple_dd_list_rb.UseVisualStyleBackColor = True
        '
        'as_cb
        '
        Me.as_cb.Location = New System.Drawing.Point(10, 88)
        Me.as_cb.Name = "as_cb"
        Me.as_cb.Size = New System.Drawing.Size(230, 17)
        Me.as_cb.TabIndex = 10
        Me.as_cb.Text = "Sort Alphabetically"
        Me.as_cb.UseVisualStyleBackColor = True
        '
        'cop_cb
        '
        Me.cop_cb.Location = New System.Drawing.Point(250, 88)
        Me.cop_cb.Name = "cop_cb"
        Me.cop_cb.Size = New System.Drawing.Size(230, 17)
        Me.cop_cb.TabIndex = 11
        Me.cop_cb.Text = "Clear when Copied"
        Me.cop_cb.UseVisualStyleBackColor = True
        '
        'ent_tb
        '
        Me.ent_tb.Location = New System.Drawing.Point(10, 116)
        Me.ent_tb.MaxLength = 199
        Me.ent_tb.Name = "ent_tb"
        Me.ent_tb.Size = New System.Drawing.Size(380, 20)
        Me.ent_tb.TabIndex = 12
        '
        'add_but
        '
        Me.add_but.Location = New System.Drawing.Point(400, 114)
        Me.add_but.Name = "add_but"
        Me.add_but.Size = New System.Drawing.Size(100, 24)
        Me.add_but.TabIndex = 13
        Me.add_but.Text = "Add"
        Me.add_but.UseVisualStyleBackColor = True
        '
        'ec_lb
        '
        Me.ec_lb.Location = New System.Drawing.Point(10, 144)
        Me.ec_lb.IntegralHeight = False
        Me.ec_lb.Name = "ec_lb"
        Me.ec_lb.Size = New System.Drawing.Size(380, 260)
        Me.ec_lb.TabIndex = 14
        '
        'mu_but
        '
        Me.mu_but.Location = New System.Drawing.Point(400, 144)
        Me.mu_but.Name = "mu_but"
        Me.mu_but.Size = New System.Drawing.Size(100, 30)
        Me.mu_but.TabIndex = 15
        Me.mu_but.Text = "Up"
        Me.mu_but.UseVisualStyleBackColor = True
        '
        'md_but
        '
        Me.md_but.Location = New System.Drawing.Point(400, 178)
        Me.md_but.Name = "md_but"
        Me.md_but.Size = New System.Drawing.Size(100, 30)
        Me.md_but.TabIndex = 16
        Me.md_but.Text = "Down"
        Me.md_but.UseVisualStyleBackColor = True
        '
        'del_but
        '
        Me.del_but.Location = New System.Drawing.Point(400, 220)
        Me.del_but.Name = "del_but"
        Me.del_but.Size = New System.Drawing.Size(100, 30)
        Me.del_but.TabIndex = 17
        Me.del_but.Text = "Delete"
        Me.del_but.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.canbut)
        Me.Panel1.Controls.Add(Me.okbut)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 412)
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(512, 45)
        Me.Panel1.TabIndex = 18
        '
        'canbut
        '
        Me.canbut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.canbut.Dock = System.Windows.Forms.DockStyle.Left
        Me.canbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.canbut.Location = New System.Drawing.Point(4, 4)
        Me.canbut.Name = "canbut"
        Me.canbut.Size = New System.Drawing.Size(119, 37)
        Me.canbut.TabIndex = 19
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
        Me.okbut.TabIndex = 20
        Me.okbut.Text = "OK"
        Me.okbut.UseVisualStyleBackColor = True
        '
        'edit_combo_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.canbut
        Me.ClientSize = New System.Drawing.Size(512, 457)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.del_but)
        Me.Controls.Add(Me.md_but)
        Me.Controls.Add(Me.mu_but)
        Me.Controls.Add(Me.ec_lb)
        Me.Controls.Add(Me.add_but)
        Me.Controls.Add(Me.ent_tb)
        Me.Controls.Add(Me.cop_cb)
        Me.Controls.Add(Me.as_cb)
        Me.Controls.Add(Me.multiple_dd_list_rb)
        Me.Controls.Add(Me.simple_dd_list_rb)
        Me.Controls.Add(Me.dpf_tb)
        Me.Controls.Add(Me.dt_lab)
        Me.Controls.Add(Me.id_tb)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.etb_tb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tb_tb)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "edit_combo_form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Dropdown List Field"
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
    Friend WithEvents simple_dd_list_rb As System.Windows.Forms.RadioButton
    Friend WithEvents multiple_dd_list_rb As System.Windows.Forms.RadioButton
    Friend WithEvents as_cb As System.Windows.Forms.CheckBox
    Friend WithEvents cop_cb As System.Windows.Forms.CheckBox
    Friend WithEvents ent_tb As System.Windows.Forms.TextBox
    Friend WithEvents add_but As System.Windows.Forms.Button
    Friend WithEvents ec_lb As System.Windows.Forms.ListBox
    Friend WithEvents mu_but As System.Windows.Forms.Button
    Friend WithEvents md_but As System.Windows.Forms.Button
    Friend WithEvents del_but As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents canbut As System.Windows.Forms.Button
    Friend WithEvents okbut As System.Windows.Forms.Button
End Class
