<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class dsp_order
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
        Me.sdo_lb = New System.Windows.Forms.ListBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.mup_but = New System.Windows.Forms.Button()
        Me.mdn_but = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.res_but = New System.Windows.Forms.Button()
        Me.help_laba = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sdo_lb
        '
        Me.sdo_lb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sdo_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sdo_lb.FormattingEnabled = True
        Me.sdo_lb.ItemHeight = 20
        Me.sdo_lb.Location = New System.Drawing.Point(0, 0)
        Me.sdo_lb.Name = "sdo_lb"
        Me.sdo_lb.Size = New System.Drawing.Size(327, 412)
        Me.sdo_lb.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(3, 354)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(145, 55)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'mup_but
        '
        Me.mup_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mup_but.Image = Global.valviza.My.Resources.Resources.up_object1
        Me.mup_but.Location = New System.Drawing.Point(5, 51)
        Me.mup_but.Name = "mup_but"
        Me.mup_but.Size = New System.Drawing.Size(143, 30)
        Me.mup_but.TabIndex = 5
        Me.mup_but.UseVisualStyleBackColor = True
        '
        'mdn_but
        '
        Me.mdn_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mdn_but.Image = Global.valviza.My.Resources.Resources.down_object1
        Me.mdn_but.Location = New System.Drawing.Point(5, 87)
        Me.mdn_but.Name = "mdn_but"
        Me.mdn_but.Size = New System.Drawing.Size(143, 30)
        Me.mdn_but.TabIndex = 6
        Me.mdn_but.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(3, 318)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(145, 36)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'res_but
        '
        Me.res_but.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.res_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.res_but.Location = New System.Drawing.Point(3, 288)
        Me.res_but.Name = "res_but"
        Me.res_but.Size = New System.Drawing.Size(145, 30)
        Me.res_but.TabIndex = 8
        Me.res_but.Text = "Reset"
        Me.res_but.UseVisualStyleBackColor = True
        '
        'help_laba
        '
        Me.help_laba.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.help_laba.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.help_laba.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.help_laba.Location = New System.Drawing.Point(124, 6)
        Me.help_laba.Name = "help_laba"
        Me.help_laba.Size = New System.Drawing.Size(23, 31)
        Me.help_laba.TabIndex = 20
        Me.help_laba.Text = "?"
        Me.help_laba.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.res_but)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.help_laba)
        Me.Panel1.Controls.Add(Me.mup_but)
        Me.Panel1.Controls.Add(Me.mdn_but)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(327, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel1.Size = New System.Drawing.Size(151, 412)
        Me.Panel1.TabIndex = 21
        '
        'dsp_order
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(478, 412)
        Me.ControlBox = False
        Me.Controls.Add(Me.sdo_lb)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "dsp_order"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Field Display Order"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents sdo_lb As System.Windows.Forms.ListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents mup_but As System.Windows.Forms.Button
    Friend WithEvents mdn_but As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents res_but As System.Windows.Forms.Button
    Friend WithEvents help_laba As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
