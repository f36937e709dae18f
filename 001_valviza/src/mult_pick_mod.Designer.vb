<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mult_pick_mod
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
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.read_field_combo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.clone_cb = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.read_dia_cb = New System.Windows.Forms.CheckBox()
        Me.read_mm_cb = New System.Windows.Forms.CheckBox()
        Me.read_mod_lab = New System.Windows.Forms.Label()
        Me.Panel3.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.Button2)
        Me.Panel3.Controls.Add(Me.Button1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 370)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(743, 45)
        Me.Panel3.TabIndex = 114
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(0, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(129, 43)
        Me.Button2.TabIndex = 111
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(588, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(153, 43)
        Me.Button1.TabIndex = 110
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'read_field_combo
        '
        Me.read_field_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.read_field_combo.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.read_field_combo.FormattingEnabled = True
        Me.read_field_combo.Location = New System.Drawing.Point(359, 61)
        Me.read_field_combo.Name = "read_field_combo"
        Me.read_field_combo.Size = New System.Drawing.Size(165, 26)
        Me.read_field_combo.TabIndex = 94
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(23, 63)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(330, 23)
        Me.Label1.TabIndex = 93
        Me.Label1.Text = "Select Target Field to Enter Picked Diameter:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(743, 370)
        Me.Panel1.TabIndex = 112
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel4.Controls.Add(Me.clone_cb)
        Me.Panel4.Location = New System.Drawing.Point(54, 226)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(616, 99)
        Me.Panel4.TabIndex = 96
        '
        'clone_cb
        '
        Me.clone_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.clone_cb.Location = New System.Drawing.Point(13, 13)
        Me.clone_cb.Name = "clone_cb"
        Me.clone_cb.Size = New System.Drawing.Size(600, 62)
        Me.clone_cb.TabIndex = 96
        Me.clone_cb.Text = "Create New Single Cloned Objects when Using Copy/ADD and Picking Multiple Objects"
        Me.clone_cb.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel2.Controls.Add(Me.read_mod_lab)
        Me.Panel2.Controls.Add(Me.read_mm_cb)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.read_dia_cb)
        Me.Panel2.Controls.Add(Me.read_field_combo)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Location = New System.Drawing.Point(54, 25)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(616, 177)
        Me.Panel2.TabIndex = 95
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(44, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(306, 23)
        Me.Label3.TabIndex = 111
        Me.Label3.Text = "Modification Factor  (X value):"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'read_dia_cb
        '
        Me.read_dia_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.read_dia_cb.Location = New System.Drawing.Point(13, 13)
        Me.read_dia_cb.Name = "read_dia_cb"
        Me.read_dia_cb.Size = New System.Drawing.Size(568, 28)
        Me.read_dia_cb.TabIndex = 96
        Me.read_dia_cb.Text = "Read Diameter as Meters when Picking Object Position"
        Me.read_dia_cb.UseVisualStyleBackColor = True
        '
        'read_mm_cb
        '
        Me.read_mm_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.read_mm_cb.Location = New System.Drawing.Point(13, 90)
        Me.read_mm_cb.Name = "read_mm_cb"
        Me.read_mm_cb.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.read_mm_cb.Size = New System.Drawing.Size(359, 28)
        Me.read_mm_cb.TabIndex = 112
        Me.read_mm_cb.Text = "Convert Read Value into Millimeters"
        Me.read_mm_cb.UseVisualStyleBackColor = True
        '
        'read_mod_lab
        '
        Me.read_mod_lab.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.read_mod_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.read_mod_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.read_mod_lab.Location = New System.Drawing.Point(359, 121)
        Me.read_mod_lab.Name = "read_mod_lab"
        Me.read_mod_lab.Size = New System.Drawing.Size(165, 23)
        Me.read_mod_lab.TabIndex = 113
        Me.read_mod_lab.Text = "Modification Factor"
        Me.read_mod_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mult_pick_mod
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(743, 415)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.Name = "mult_pick_mod"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Advanced Settings"
        Me.Panel3.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents read_field_combo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents read_dia_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents clone_cb As System.Windows.Forms.CheckBox
    Friend WithEvents read_mod_lab As System.Windows.Forms.Label
    Friend WithEvents read_mm_cb As System.Windows.Forms.CheckBox
End Class
