<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class layer_rule_form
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
        Me.rule_lb = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cmd_cb = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fld_cb = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.val_tb = New System.Windows.Forms.TextBox()
        Me.res_lab = New System.Windows.Forms.Label()
        Me.res_cb = New System.Windows.Forms.ComboBox()
        Me.add_but = New System.Windows.Forms.Button()
        Me.upd_but = New System.Windows.Forms.Button()
        Me.del_but = New System.Windows.Forms.Button()
        Me.ok_but = New System.Windows.Forms.Button()
        Me.can_but = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'rule_lb
        '
        Me.rule_lb.FormattingEnabled = True
        Me.rule_lb.ItemHeight = 16
        Me.rule_lb.Location = New System.Drawing.Point(12, 12)
        Me.rule_lb.Size = New System.Drawing.Size(490, 164)
        Me.rule_lb.TabIndex = 0
        Me.rule_lb.Name = "rule_lb"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 188)
        Me.Label1.Size = New System.Drawing.Size(95, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Rule:"
        Me.Label1.Name = "Label1"
        '
        'cmd_cb
        '
        Me.cmd_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmd_cb.FormattingEnabled = True
        Me.cmd_cb.Location = New System.Drawing.Point(110, 185)
        Me.cmd_cb.Size = New System.Drawing.Size(392, 24)
        Me.cmd_cb.TabIndex = 2
        Me.cmd_cb.Name = "cmd_cb"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 218)
        Me.Label2.Size = New System.Drawing.Size(95, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Field:"
        Me.Label2.Name = "Label2"
        '
        'fld_cb
        '
        Me.fld_cb.FormattingEnabled = True
        Me.fld_cb.Location = New System.Drawing.Point(110, 215)
        Me.fld_cb.Size = New System.Drawing.Size(250, 24)
        Me.fld_cb.TabIndex = 4
        Me.fld_cb.Name = "fld_cb"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 248)
        Me.Label3.Size = New System.Drawing.Size(95, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Value:"
        Me.Label3.Name = "Label3"
        '
        'val_tb
        '
        Me.val_tb.Location = New System.Drawing.Point(110, 245)
        Me.val_tb.Size = New System.Drawing.Size(250, 22)
        Me.val_tb.TabIndex = 6
        Me.val_tb.Name = "val_tb"
        '
        'res_lab
        '
        Me.res_lab.Location = New System.Drawing.Point(12, 278)
        Me.res_lab.Size = New System.Drawing.Size(95, 20)
        Me.res_lab.TabIndex = 7
        Me.res_lab.Text = "Result:"
        Me.res_lab.Name = "res_lab"
        '
        'res_cb
        '
        Me.res_cb.FormattingEnabled = True
        Me.res_cb.Location = New System.Drawing.Point(110, 275)
        Me.res_cb.Size = New System.Drawing.Size(250, 24)
        Me.res_cb.TabIndex = 8
        Me.res_cb.Name = "res_cb"
        '
        'add_but
        '
        Me.add_but.Location = New System.Drawing.Point(12, 312)
        Me.add_but.Size = New System.Drawing.Size(80, 30)
        Me.add_but.TabIndex = 9
        Me.add_but.Text = "Add"
        Me.add_but.UseVisualStyleBackColor = True
        Me.add_but.Name = "add_but"
        '
        'upd_but
        '
        Me.upd_but.Location = New System.Drawing.Point(98, 312)
        Me.upd_but.Size = New System.Drawing.Size(80, 30)
        Me.upd_but.TabIndex = 10
        Me.upd_but.Text = "Update"
        Me.upd_but.UseVisualStyleBackColor = True
        Me.upd_but.Name = "upd_but"
        '
        'del_but
        '
        Me.del_but.Location = New System.Drawing.Point(184, 312)
        Me.del_but.Size = New System.Drawing.Size(80, 30)
        Me.del_but.TabIndex = 11
        Me.del_but.Text = "Delete"
        Me.del_but.UseVisualStyleBackColor = True
        Me.del_but.Name = "del_but"
        '
        'ok_but
        '
        Me.ok_but.Location = New System.Drawing.Point(336, 312)
        Me.ok_but.Size = New System.Drawing.Size(80, 30)
        Me.ok_but.TabIndex = 12
        Me.ok_but.Text = "OK"
        Me.ok_but.UseVisualStyleBackColor = True
        Me.ok_but.Name = "ok_but"
        '
        'can_but
        '
        Me.can_but.Location = New System.Drawing.Point(422, 312)
        Me.can_but.Size = New System.Drawing.Size(80, 30)
        Me.can_but.TabIndex = 13
        Me.can_but.Text = "Cancel"
        Me.can_but.UseVisualStyleBackColor = True
        Me.can_but.Name = "can_but"
        '
        'layer_rule_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 354)
        Me.Controls.Add(Me.can_but)
        Me.Controls.Add(Me.ok_but)
        Me.Controls.Add(Me.del_but)
        Me.Controls.Add(Me.upd_but)
        Me.Controls.Add(Me.add_but)
        Me.Controls.Add(Me.res_cb)
        Me.Controls.Add(Me.res_lab)
        Me.Controls.Add(Me.val_tb)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.fld_cb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmd_cb)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.rule_lb)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "layer_rule_form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Edit Rules"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents rule_lb As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmd_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fld_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents val_tb As System.Windows.Forms.TextBox
    Friend WithEvents res_lab As System.Windows.Forms.Label
    Friend WithEvents res_cb As System.Windows.Forms.ComboBox
    Friend WithEvents add_but As System.Windows.Forms.Button
    Friend WithEvents upd_but As System.Windows.Forms.Button
    Friend WithEvents del_but As System.Windows.Forms.Button
    Friend WithEvents ok_but As System.Windows.Forms.Button
    Friend WithEvents can_but As System.Windows.Forms.Button
End Class
