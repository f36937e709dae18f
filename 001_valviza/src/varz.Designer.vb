<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class varz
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
        Me.vz_lb = New System.Windows.Forms.ListBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nam_tb = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.val_tb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.des_tb = New System.Windows.Forms.TextBox()
        Me.add_but = New System.Windows.Forms.Button()
        Me.upd_but = New System.Windows.Forms.Button()
        Me.del_but = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.canbut = New System.Windows.Forms.Button()
        Me.okbut = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'vz_lb
        '
        Me.vz_lb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.vz_lb.Location = New System.Drawing.Point(10, 10)
        Me.vz_lb.IntegralHeight = False
        Me.vz_lb.Name = "vz_lb"
        Me.vz_lb.Size = New System.Drawing.Size(300, 360)
        Me.vz_lb.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(320, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(190, 13)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Name:"
        '
        'nam_tb
        '
        Me.nam_tb.Location = New System.Drawing.Point(320, 28)
        Me.nam_tb.MaxLength = 50
        Me.nam_tb.Name = "nam_tb"
        Me.nam_tb.Size = New System.Drawing.Size(190, 20)
        Me.nam_tb.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(320, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(190, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Default Value:"
        '
        'val_tb
        '
        Me.val_tb.Location = New System.Drawing.Point(320, 72)
        Me.val_tb.MaxLength = 100
        Me.val_tb.Name = "val_tb"
        Me.val_tb.Size = New System.Drawing.Size(190, 20)
        Me.val_tb.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(320, 100)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(190, 13)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Description:"
        '
        'des_tb
        '
        Me.des_tb.Location = New System.Drawing.Point(320, 116)
        Me.des_tb.MaxLength = 199
        Me.des_tb.Name = "des_tb"
        Me.des_tb.Size = New System.Drawing.Size(190, 20)
        Me.des_tb.TabIndex = 6
        '
        'add_but
        '
        Me.add_but.Location = New System.Drawing.Point(320, 150)
        Me.add_but.Name = "add_but"
        Me.add_but.Size = New System.Drawing.Size(190, 30)
        Me.add_but.TabIndex = 7
        Me.add_but.Text = "Add New"
        Me.add_but.UseVisualStyleBackColor = True
        '
        'upd_but
        '
        Me.upd_but.Location = New System.Drawing.Point(320, 186)
        Me.upd_but.Name = "upd_but"
        Me.upd_but.Size = New System.Drawing.Size(190, 30)
        Me.upd_but.TabIndex = 8
        Me.upd_but.Text = "Update Selected"
        Me.upd_but.UseVisualStyleBackColor = True
        '
        'del_but
        '
        Me.del_but.Location = New System.Drawing.Point(320, 222)
        Me.del_but.Name = "del_but"
        Me.del_but.Size = New System.Drawing.Size(190, 30)
        Me.del_but.TabIndex = 9
        Me.del_but.Text = "Delete Selected"
        Me.del_but.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.canbut)
        Me.Panel1.Controls.Add(Me.okbut)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 378)
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(520, 45)
        Me.Panel1.TabIndex = 10
        '
        'canbut
        '
        Me.canbut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.canbut.Dock = System.Windows.Forms.DockStyle.Left
        Me.canbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.canbut.Location = New System.Drawing.Point(4, 4)
        Me.canbut.Name = "canbut"
        Me.canbut.Size = New System.Drawing.Size(119, 37)
        Me.canbut.TabIndex = 11
        Me.canbut.Text = "Cancel"
        Me.canbut.UseVisualStyleBackColor = True
        '
        'okbut
        '
        Me.okbut.Dock = System.Windows.Forms.DockStyle.Right
        Me.okbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okbut.Location = New System.Drawing.Point(396, 4)
        Me.okbut.Name = "okbut"
        Me.okbut.Size = New System.Drawing.Size(120, 37)
        Me.okbut.TabIndex = 12
        Me.okbut.Text = "OK"
        Me.okbut.UseVisualStyleBackColor = True
        '
        'varz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.canbut
        Me.ClientSize = New System.Drawing.Size(520, 423)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.del_but)
        Me.Controls.Add(Me.upd_but)
        Me.Controls.Add(Me.add_but)
        Me.Controls.Add(Me.des_tb)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.val_tb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nam_tb)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.vz_lb)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "varz"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modify Variables"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents vz_lb As System.Windows.Forms.ListBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nam_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents val_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents des_tb As System.Windows.Forms.TextBox
    Friend WithEvents add_but As System.Windows.Forms.Button
    Friend WithEvents upd_but As System.Windows.Forms.Button
    Friend WithEvents del_but As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents canbut As System.Windows.Forms.Button
    Friend WithEvents okbut As System.Windows.Forms.Button
End Class
