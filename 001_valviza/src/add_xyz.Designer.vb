<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class add_xyz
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
        Me.okbut = New System.Windows.Forms.Button()
        Me.canbut = New System.Windows.Forms.Button()
        Me.x_tb = New System.Windows.Forms.TextBox()
        Me.x_lab = New System.Windows.Forms.Label()
        Me.y_lab = New System.Windows.Forms.Label()
        Me.y_tb = New System.Windows.Forms.TextBox()
        Me.z_lab = New System.Windows.Forms.Label()
        Me.z_tb = New System.Windows.Forms.TextBox()
        Me.xyz_tit_lab = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'okbut
        '
        Me.okbut.Dock = System.Windows.Forms.DockStyle.Right
        Me.okbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okbut.Location = New System.Drawing.Point(298, 4)
        Me.okbut.Name = "okbut"
        Me.okbut.Size = New System.Drawing.Size(148, 37)
        Me.okbut.TabIndex = 9
        Me.okbut.Text = "OK"
        Me.okbut.UseVisualStyleBackColor = True
        '
        'canbut
        '
        Me.canbut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.canbut.Dock = System.Windows.Forms.DockStyle.Left
        Me.canbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.canbut.Location = New System.Drawing.Point(4, 4)
        Me.canbut.Name = "canbut"
        Me.canbut.Size = New System.Drawing.Size(119, 37)
        Me.canbut.TabIndex = 10
        Me.canbut.Text = "Cancel"
        Me.canbut.UseVisualStyleBackColor = True
        '
        'x_tb
        '
        Me.x_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.x_tb.Location = New System.Drawing.Point(112, 77)
        Me.x_tb.MaxLength = 80
        Me.x_tb.Name = "x_tb"
        Me.x_tb.Size = New System.Drawing.Size(312, 29)
        Me.x_tb.TabIndex = 8
        '
        'x_lab
        '
        Me.x_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.x_lab.Location = New System.Drawing.Point(-4, 77)
        Me.x_lab.Name = "x_lab"
        Me.x_lab.Size = New System.Drawing.Size(98, 26)
        Me.x_lab.TabIndex = 12
        Me.x_lab.Text = "X Value"
        Me.x_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'y_lab
        '
        Me.y_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.y_lab.Location = New System.Drawing.Point(-4, 129)
        Me.y_lab.Name = "y_lab"
        Me.y_lab.Size = New System.Drawing.Size(98, 26)
        Me.y_lab.TabIndex = 14
        Me.y_lab.Text = "Y Value"
        Me.y_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'y_tb
        '
        Me.y_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.y_tb.Location = New System.Drawing.Point(112, 129)
        Me.y_tb.MaxLength = 80
        Me.y_tb.Name = "y_tb"
        Me.y_tb.Size = New System.Drawing.Size(312, 29)
        Me.y_tb.TabIndex = 13
        '
        'z_lab
        '
        Me.z_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.z_lab.Location = New System.Drawing.Point(-4, 182)
        Me.z_lab.Name = "z_lab"
        Me.z_lab.Size = New System.Drawing.Size(98, 26)
        Me.z_lab.TabIndex = 16
        Me.z_lab.Text = "Z Value"
        Me.z_lab.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'z_tb
        '
        Me.z_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.z_tb.Location = New System.Drawing.Point(112, 182)
        Me.z_tb.MaxLength = 80
        Me.z_tb.Name = "z_tb"
        Me.z_tb.Size = New System.Drawing.Size(312, 29)
        Me.z_tb.TabIndex = 15
        '
        'xyz_tit_lab
        '
        Me.xyz_tit_lab.Dock = System.Windows.Forms.DockStyle.Top
        Me.xyz_tit_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.xyz_tit_lab.Location = New System.Drawing.Point(0, 0)
        Me.xyz_tit_lab.Name = "xyz_tit_lab"
        Me.xyz_tit_lab.Size = New System.Drawing.Size(450, 58)
        Me.xyz_tit_lab.TabIndex = 17
        Me.xyz_tit_lab.Text = "Enter values to modify all XYZ values. Enter 0 if no change is required and negat" & _
    "ive values to subtract."
        Me.xyz_tit_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.canbut)
        Me.Panel1.Controls.Add(Me.okbut)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 252)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Size = New System.Drawing.Size(450, 45)
        Me.Panel1.TabIndex = 18
        '
        'add_xyz
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(450, 297)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.xyz_tit_lab)
        Me.Controls.Add(Me.z_lab)
        Me.Controls.Add(Me.z_tb)
        Me.Controls.Add(Me.y_lab)
        Me.Controls.Add(Me.y_tb)
        Me.Controls.Add(Me.x_lab)
        Me.Controls.Add(Me.x_tb)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "add_xyz"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Modify XYZ Values"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents okbut As System.Windows.Forms.Button
    Friend WithEvents canbut As System.Windows.Forms.Button
    Friend WithEvents x_tb As System.Windows.Forms.TextBox
    Friend WithEvents x_lab As System.Windows.Forms.Label
    Friend WithEvents y_lab As System.Windows.Forms.Label
    Friend WithEvents y_tb As System.Windows.Forms.TextBox
    Friend WithEvents z_lab As System.Windows.Forms.Label
    Friend WithEvents z_tb As System.Windows.Forms.TextBox
    Friend WithEvents xyz_tit_lab As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
