<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class mod_form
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
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.mand_but = New System.Windows.Forms.Button()
        Me.Button64 = New System.Windows.Forms.Button()
        Me.Button63 = New System.Windows.Forms.Button()
        Me.div_but = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.edi_but = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.epb = New System.Windows.Forms.PictureBox()
        Me.cms_func = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.es_s_xb = New System.Windows.Forms.ToolStripMenuItem()
        Me.es_m_xb = New System.Windows.Forms.ToolStripMenuItem()
        Me.es_l_xb = New System.Windows.Forms.ToolStripMenuItem()
        Me.es_xl_xb = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator20 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel9.SuspendLayout()
        CType(Me.epb, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cms_func.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel9.Controls.Add(Me.Button3)
        Me.Panel9.Controls.Add(Me.Button1)
        Me.Panel9.Controls.Add(Me.Label4)
        Me.Panel9.Controls.Add(Me.mand_but)
        Me.Panel9.Controls.Add(Me.Button64)
        Me.Panel9.Controls.Add(Me.Button63)
        Me.Panel9.Controls.Add(Me.div_but)
        Me.Panel9.Controls.Add(Me.Button24)
        Me.Panel9.Controls.Add(Me.Button23)
        Me.Panel9.Controls.Add(Me.Button6)
        Me.Panel9.Controls.Add(Me.edi_but)
        Me.Panel9.Controls.Add(Me.Button10)
        Me.Panel9.Controls.Add(Me.Button7)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, 383)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(861, 52)
        Me.Panel9.TabIndex = 7
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(655, 6)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(76, 40)
        Me.Button3.TabIndex = 32
        Me.Button3.Text = "Cancel"
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.BackColor = System.Drawing.Color.PaleGreen
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(738, 6)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(118, 40)
        Me.Button1.TabIndex = 9
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightYellow
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(260, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 40)
        Me.Label4.TabIndex = 53
        Me.Label4.Text = "Functions ..."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'mand_but
        '
        Me.mand_but.Location = New System.Drawing.Point(397, 6)
        Me.mand_but.Name = "mand_but"
        Me.mand_but.Size = New System.Drawing.Size(66, 40)
        Me.mand_but.TabIndex = 30
        Me.mand_but.Text = "Mandatory"
        Me.mand_but.UseVisualStyleBackColor = True
        '
        'Button64
        '
        Me.Button64.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button64.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button64.Image = My.Resources.Resources.right_object
        Me.Button64.Location = New System.Drawing.Point(505, 6)
        Me.Button64.Name = "Button64"
        Me.Button64.Size = New System.Drawing.Size(35, 40)
        Me.Button64.TabIndex = 29
        Me.Button64.UseVisualStyleBackColor = False
        '
        'Button63
        '
        Me.Button63.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Button63.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button63.Image = My.Resources.Resources.left_object1
        Me.Button63.Location = New System.Drawing.Point(469, 6)
        Me.Button63.Name = "Button63"
        Me.Button63.Size = New System.Drawing.Size(35, 40)
        Me.Button63.TabIndex = 28
        Me.Button63.UseVisualStyleBackColor = False
        '
        'div_but
        '
        Me.div_but.Location = New System.Drawing.Point(336, 6)
        Me.div_but.Name = "div_but"
        Me.div_but.Size = New System.Drawing.Size(55, 40)
        Me.div_but.TabIndex = 26
        Me.div_but.Text = "Divider"
        Me.div_but.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button24.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button24.Image = My.Resources.Resources.new_delete
        Me.Button24.Location = New System.Drawing.Point(120, 6)
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(37, 40)
        Me.Button24.TabIndex = 9
        Me.Button24.UseVisualStyleBackColor = False
        '
        'Button23
        '
        Me.Button23.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button23.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button23.Location = New System.Drawing.Point(69, 6)
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(45, 40)
        Me.Button23.TabIndex = 8
        Me.Button23.Text = "Copy/Add"
        Me.Button23.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.Image = My.Resources.Resources.up_object1
        Me.Button6.Location = New System.Drawing.Point(161, 6)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(45, 40)
        Me.Button6.TabIndex = 3
        Me.Button6.UseVisualStyleBackColor = True
        '
        'edi_but
        '
        Me.edi_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.edi_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.edi_but.Location = New System.Drawing.Point(552, 6)
        Me.edi_but.Name = "edi_but"
        Me.edi_but.Size = New System.Drawing.Size(93, 40)
        Me.edi_but.TabIndex = 5
        Me.edi_but.Text = "Edit"
        Me.edi_but.UseVisualStyleBackColor = False
        '
        'Button10
        '
        Me.Button10.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Button10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button10.Location = New System.Drawing.Point(1, 6)
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(63, 40)
        Me.Button10.TabIndex = 6
        Me.Button10.Text = "Add"
        Me.Button10.UseVisualStyleBackColor = False
        '
        'Button7
        '
        Me.Button7.Image = My.Resources.Resources.down_object1
        Me.Button7.Location = New System.Drawing.Point(209, 6)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(44, 40)
        Me.Button7.TabIndex = 4
        Me.Button7.UseVisualStyleBackColor = True
        '
        'epb
        '
        Me.epb.BackColor = System.Drawing.Color.White
        Me.epb.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.epb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.epb.Location = New System.Drawing.Point(0, 0)
        Me.epb.Name = "epb"
        Me.epb.Size = New System.Drawing.Size(861, 383)
        Me.epb.TabIndex = 8
        Me.epb.TabStop = False
        '
        'cms_func
        '
        Me.cms_func.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_func.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_func.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SizeToolStripMenuItem, Me.ToolStripSeparator1, Me.ToolStripMenuItem12, Me.ToolStripSeparator20, Me.ToolStripMenuItem14})
        Me.cms_func.Name = "cms_list"
        Me.cms_func.ShowImageMargin = False
        Me.cms_func.Size = New System.Drawing.Size(435, 106)
        '
        'SizeToolStripMenuItem
        '
        Me.SizeToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.es_s_xb, Me.es_m_xb, Me.es_l_xb, Me.es_xl_xb})
        Me.SizeToolStripMenuItem.Name = "SizeToolStripMenuItem"
        Me.SizeToolStripMenuItem.Size = New System.Drawing.Size(434, 30)
        Me.SizeToolStripMenuItem.Text = "Field Display Size"
        '
        'es_s_xb
        '
        Me.es_s_xb.Name = "es_s_xb"
        Me.es_s_xb.Size = New System.Drawing.Size(178, 30)
        Me.es_s_xb.Text = "Small"
        '
        'es_m_xb
        '
        Me.es_m_xb.Name = "es_m_xb"
        Me.es_m_xb.Size = New System.Drawing.Size(178, 30)
        Me.es_m_xb.Text = "Medium"
        '
        'es_l_xb
        '
        Me.es_l_xb.Name = "es_l_xb"
        Me.es_l_xb.Size = New System.Drawing.Size(178, 30)
        Me.es_l_xb.Text = "Large"
        '
        'es_xl_xb
        '
        Me.es_xl_xb.Name = "es_xl_xb"
        Me.es_xl_xb.Size = New System.Drawing.Size(178, 30)
        Me.es_xl_xb.Text = "Extra Large"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(431, 6)
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        Me.ToolStripMenuItem12.Size = New System.Drawing.Size(434, 30)
        Me.ToolStripMenuItem12.Text = "Import Fields from Template or Database File"
        '
        'ToolStripSeparator20
        '
        Me.ToolStripSeparator20.Name = "ToolStripSeparator20"
        Me.ToolStripSeparator20.Size = New System.Drawing.Size(431, 6)
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        Me.ToolStripMenuItem14.Size = New System.Drawing.Size(434, 30)
        Me.ToolStripMenuItem14.Text = "Select and Export Fields as a Template File"
        '
        'mod_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(861, 435)
        Me.Controls.Add(Me.epb)
        Me.Controls.Add(Me.Panel9)
        Me.MinimumSize = New System.Drawing.Size(300, 200)
        Me.Name = "mod_form"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Field Modification "
        Me.Panel9.ResumeLayout(False)
        CType(Me.epb, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cms_func.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents edi_but As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents div_but As System.Windows.Forms.Button
    Friend WithEvents epb As System.Windows.Forms.PictureBox
    Friend WithEvents Button64 As System.Windows.Forms.Button
    Friend WithEvents Button63 As System.Windows.Forms.Button
    Friend WithEvents mand_but As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cms_func As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem12 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator20 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem14 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SizeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents es_s_xb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents es_m_xb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents es_l_xb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents es_xl_xb As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
End Class
