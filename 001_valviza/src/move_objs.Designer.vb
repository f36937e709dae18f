<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class move_objs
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
        Me.mo_tit_lab = New System.Windows.Forms.Label()
        Me.ob_cb = New System.Windows.Forms.CheckBox()
        Me.sk_cb = New System.Windows.Forms.CheckBox()
        Me.im_cb = New System.Windows.Forms.CheckBox()
        Me.an_cb = New System.Windows.Forms.CheckBox()
        Me.ph_cb = New System.Windows.Forms.CheckBox()
        Me.dx_cb = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'okbut
        '
        Me.okbut.Dock = System.Windows.Forms.DockStyle.Right
        Me.okbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okbut.Location = New System.Drawing.Point(238, 4)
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
        'mo_tit_lab
        '
        Me.mo_tit_lab.Dock = System.Windows.Forms.DockStyle.Top
        Me.mo_tit_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mo_tit_lab.Location = New System.Drawing.Point(0, 0)
        Me.mo_tit_lab.Name = "mo_tit_lab"
        Me.mo_tit_lab.Size = New System.Drawing.Size(390, 58)
        Me.mo_tit_lab.TabIndex = 0
        Me.mo_tit_lab.Text = "Select the items to move, then pick a source and a target location on the map."
        Me.mo_tit_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ob_cb
        '
        Me.ob_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ob_cb.Location = New System.Drawing.Point(60, 66)
        Me.ob_cb.Name = "ob_cb"
        Me.ob_cb.Size = New System.Drawing.Size(280, 26)
        Me.ob_cb.TabIndex = 1
        Me.ob_cb.Text = "Plotted Objects"
        Me.ob_cb.UseVisualStyleBackColor = True
        '
        'sk_cb
        '
        Me.sk_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sk_cb.Location = New System.Drawing.Point(60, 98)
        Me.sk_cb.Name = "sk_cb"
        Me.sk_cb.Size = New System.Drawing.Size(280, 26)
        Me.sk_cb.TabIndex = 2
        Me.sk_cb.Text = "Sketch Lines"
        Me.sk_cb.UseVisualStyleBackColor = True
        '
        'im_cb
        '
        Me.im_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.im_cb.Location = New System.Drawing.Point(60, 130)
        Me.im_cb.Name = "im_cb"
        Me.im_cb.Size = New System.Drawing.Size(280, 26)
        Me.im_cb.TabIndex = 3
        Me.im_cb.Text = "Images"
        Me.im_cb.UseVisualStyleBackColor = True
        '
        'an_cb
        '
        Me.an_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.an_cb.Location = New System.Drawing.Point(60, 162)
        Me.an_cb.Name = "an_cb"
        Me.an_cb.Size = New System.Drawing.Size(280, 26)
        Me.an_cb.TabIndex = 4
        Me.an_cb.Text = "Annotations"
        Me.an_cb.UseVisualStyleBackColor = True
        '
        'ph_cb
        '
        Me.ph_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ph_cb.Location = New System.Drawing.Point(60, 194)
        Me.ph_cb.Name = "ph_cb"
        Me.ph_cb.Size = New System.Drawing.Size(280, 26)
        Me.ph_cb.TabIndex = 5
        Me.ph_cb.Text = "Photo Locations"
        Me.ph_cb.UseVisualStyleBackColor = True
        '
        'dx_cb
        '
        Me.dx_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dx_cb.Location = New System.Drawing.Point(60, 226)
        Me.dx_cb.Name = "dx_cb"
        Me.dx_cb.Size = New System.Drawing.Size(280, 26)
        Me.dx_cb.TabIndex = 6
        Me.dx_cb.Text = "System Map (DXF/SHP)"
        Me.dx_cb.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.canbut)
        Me.Panel1.Controls.Add(Me.okbut)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 262)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Size = New System.Drawing.Size(390, 45)
        Me.Panel1.TabIndex = 18
        '
        'move_objs
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(390, 307)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.dx_cb)
        Me.Controls.Add(Me.ph_cb)
        Me.Controls.Add(Me.an_cb)
        Me.Controls.Add(Me.im_cb)
        Me.Controls.Add(Me.sk_cb)
        Me.Controls.Add(Me.ob_cb)
        Me.Controls.Add(Me.mo_tit_lab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "move_objs"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reposition Objects, Map and Images"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents okbut As System.Windows.Forms.Button
    Friend WithEvents canbut As System.Windows.Forms.Button
    Friend WithEvents mo_tit_lab As System.Windows.Forms.Label
    Friend WithEvents ob_cb As System.Windows.Forms.CheckBox
    Friend WithEvents sk_cb As System.Windows.Forms.CheckBox
    Friend WithEvents im_cb As System.Windows.Forms.CheckBox
    Friend WithEvents an_cb As System.Windows.Forms.CheckBox
    Friend WithEvents ph_cb As System.Windows.Forms.CheckBox
    Friend WithEvents dx_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
End Class
