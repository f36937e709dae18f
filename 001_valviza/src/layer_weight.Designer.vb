<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class layer_weight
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.edit_laya_pana = New System.Windows.Forms.Panel()
        Me.lay_aci_lab = New System.Windows.Forms.Label()
        Me.layer_lineweight_cb = New System.Windows.Forms.ComboBox()
        Me.Label71 = New System.Windows.Forms.Label()
        Me.Label72 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.lay_col_lab = New System.Windows.Forms.Label()
        Me.layer_name_tb = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.edit_laya_pana.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Button3)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 177)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(549, 44)
        Me.Panel1.TabIndex = 59
        '
        'Button3
        '
        Me.Button3.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(191, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(143, 38)
        Me.Button3.TabIndex = 3
        Me.Button3.Text = "Set Default"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(406, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(143, 44)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(0, 0)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(116, 44)
        Me.Button2.TabIndex = 2
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'edit_laya_pana
        '
        Me.edit_laya_pana.BackColor = System.Drawing.Color.WhiteSmoke
        Me.edit_laya_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.edit_laya_pana.Controls.Add(Me.lay_aci_lab)
        Me.edit_laya_pana.Controls.Add(Me.layer_lineweight_cb)
        Me.edit_laya_pana.Controls.Add(Me.Label71)
        Me.edit_laya_pana.Controls.Add(Me.Label72)
        Me.edit_laya_pana.Controls.Add(Me.Label41)
        Me.edit_laya_pana.Controls.Add(Me.Label39)
        Me.edit_laya_pana.Controls.Add(Me.lay_col_lab)
        Me.edit_laya_pana.Controls.Add(Me.layer_name_tb)
        Me.edit_laya_pana.Controls.Add(Me.Label1)
        Me.edit_laya_pana.Controls.Add(Me.Label2)
        Me.edit_laya_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.edit_laya_pana.Location = New System.Drawing.Point(0, 0)
        Me.edit_laya_pana.Name = "edit_laya_pana"
        Me.edit_laya_pana.Size = New System.Drawing.Size(549, 177)
        Me.edit_laya_pana.TabIndex = 62
        '
        'lay_aci_lab
        '
        Me.lay_aci_lab.BackColor = System.Drawing.Color.White
        Me.lay_aci_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lay_aci_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lay_aci_lab.Location = New System.Drawing.Point(271, 63)
        Me.lay_aci_lab.Name = "lay_aci_lab"
        Me.lay_aci_lab.Size = New System.Drawing.Size(83, 31)
        Me.lay_aci_lab.TabIndex = 94
        Me.lay_aci_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'layer_lineweight_cb
        '
        Me.layer_lineweight_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.layer_lineweight_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_lineweight_cb.FormattingEnabled = True
        Me.layer_lineweight_cb.Items.AddRange(New Object() {"default", "0", "0.05", "0.09", "0.13", "0.15", "0.18", "0.2", "0.25", "0.3", "0.35", "0.4", "0.5", "0.53", "0.6", "0.7", "0.8", "0.9", "1", "1.06", "1.2", "1.4", "1.58", "2", "2.11"})
        Me.layer_lineweight_cb.Location = New System.Drawing.Point(268, 119)
        Me.layer_lineweight_cb.Name = "layer_lineweight_cb"
        Me.layer_lineweight_cb.Size = New System.Drawing.Size(157, 32)
        Me.layer_lineweight_cb.TabIndex = 93
        '
        'Label71
        '
        Me.Label71.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label71.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label71.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label71.Location = New System.Drawing.Point(435, 119)
        Me.Label71.Name = "Label71"
        Me.Label71.Size = New System.Drawing.Size(18, 32)
        Me.Label71.TabIndex = 90
        Me.Label71.Text = "?"
        Me.Label71.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label71.Visible = False
        '
        'Label72
        '
        Me.Label72.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label72.Location = New System.Drawing.Point(158, 125)
        Me.Label72.Name = "Label72"
        Me.Label72.Size = New System.Drawing.Size(104, 20)
        Me.Label72.TabIndex = 89
        Me.Label72.Text = "Lineweight:"
        Me.Label72.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label41.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label41.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label41.Location = New System.Drawing.Point(435, 11)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(18, 29)
        Me.Label41.TabIndex = 87
        Me.Label41.Text = "?"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label41.Visible = False
        '
        'Label39
        '
        Me.Label39.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label39.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label39.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label39.Location = New System.Drawing.Point(435, 63)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(18, 31)
        Me.Label39.TabIndex = 86
        Me.Label39.Text = "?"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Label39.Visible = False
        '
        'lay_col_lab
        '
        Me.lay_col_lab.BackColor = System.Drawing.Color.AliceBlue
        Me.lay_col_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lay_col_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lay_col_lab.Location = New System.Drawing.Point(360, 63)
        Me.lay_col_lab.Name = "lay_col_lab"
        Me.lay_col_lab.Size = New System.Drawing.Size(65, 31)
        Me.lay_col_lab.TabIndex = 82
        Me.lay_col_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'layer_name_tb
        '
        Me.layer_name_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.layer_name_tb.Location = New System.Drawing.Point(101, 11)
        Me.layer_name_tb.MaxLength = 100
        Me.layer_name_tb.Name = "layer_name_tb"
        Me.layer_name_tb.Size = New System.Drawing.Size(324, 29)
        Me.layer_name_tb.TabIndex = 34
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(47, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(52, 18)
        Me.Label1.TabIndex = 35
        Me.Label1.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(116, 69)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(149, 18)
        Me.Label2.TabIndex = 37
        Me.Label2.Text = "AutoCAD ACI Colour:"
        '
        'layer_weight
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(549, 221)
        Me.Controls.Add(Me.edit_laya_pana)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "layer_weight"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Layer Attributes"
        Me.Panel1.ResumeLayout(False)
        Me.edit_laya_pana.ResumeLayout(False)
        Me.edit_laya_pana.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents edit_laya_pana As System.Windows.Forms.Panel
    Friend WithEvents layer_lineweight_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lay_col_lab As System.Windows.Forms.Label
    Friend WithEvents layer_name_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lay_aci_lab As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
End Class
