<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class photo_path_form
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
        Me.Button6 = New System.Windows.Forms.Button()
        Me.fname_hlp = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.pathy = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ax_rb = New System.Windows.Forms.RadioButton()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.cu_rb = New System.Windows.Forms.RadioButton()
        Me.db_rb = New System.Windows.Forms.RadioButton()
        Me.pic_rb = New System.Windows.Forms.RadioButton()
        Me.doc_rb = New System.Windows.Forms.RadioButton()
        Me.fname_lab = New System.Windows.Forms.Label()
        Me.fname_tb = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button6
        '
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(7, 420)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(128, 47)
        Me.Button6.TabIndex = 8
        Me.Button6.Text = "Cancel"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'fname_hlp
        '
        Me.fname_hlp.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.fname_hlp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fname_hlp.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fname_hlp.Location = New System.Drawing.Point(653, 69)
        Me.fname_hlp.Name = "fname_hlp"
        Me.fname_hlp.Size = New System.Drawing.Size(18, 22)
        Me.fname_hlp.TabIndex = 93
        Me.fname_hlp.Text = "?"
        Me.fname_hlp.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(706, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(93, 21)
        Me.Label8.TabIndex = 95
        Me.Label8.Text = "? - Overview"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pathy
        '
        Me.pathy.BackColor = System.Drawing.Color.White
        Me.pathy.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pathy.Location = New System.Drawing.Point(54, 383)
        Me.pathy.MaxLength = 600
        Me.pathy.Name = "pathy"
        Me.pathy.ReadOnly = True
        Me.pathy.Size = New System.Drawing.Size(751, 24)
        Me.pathy.TabIndex = 99
        Me.pathy.Text = "WyhjhgfjhgfddcvbnmujnbgvfcdASDR  LKJHGhgfrtyhgbmFDSBNHY JUIasdfg"
        Me.pathy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.DarkRed
        Me.Label1.Location = New System.Drawing.Point(194, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(420, 38)
        Me.Label1.TabIndex = 97
        Me.Label1.Text = "Select Photograph Folder"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(677, 420)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(128, 47)
        Me.Button1.TabIndex = 99
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.LightYellow
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.ax_rb)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.cu_rb)
        Me.Panel2.Controls.Add(Me.db_rb)
        Me.Panel2.Controls.Add(Me.pic_rb)
        Me.Panel2.Controls.Add(Me.doc_rb)
        Me.Panel2.Location = New System.Drawing.Point(46, 126)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(722, 241)
        Me.Panel2.TabIndex = 101
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(690, 11)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 22)
        Me.Label5.TabIndex = 103
        Me.Label5.Text = "?"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(243, 23)
        Me.Label4.TabIndex = 102
        Me.Label4.Text = "Select location for above Folder"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ax_rb
        '
        Me.ax_rb.AutoSize = True
        Me.ax_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ax_rb.ForeColor = System.Drawing.Color.Black
        Me.ax_rb.Location = New System.Drawing.Point(43, 154)
        Me.ax_rb.Name = "ax_rb"
        Me.ax_rb.Size = New System.Drawing.Size(436, 28)
        Me.ax_rb.TabIndex = 101
        Me.ax_rb.TabStop = True
        Me.ax_rb.Text = "Brarevia_work_space\Brarevia_photographs" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.ax_rb.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(153, 193)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(131, 29)
        Me.Button3.TabIndex = 47
        Me.Button3.Text = "Browse Location"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'cu_rb
        '
        Me.cu_rb.AutoSize = True
        Me.cu_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cu_rb.ForeColor = System.Drawing.Color.Black
        Me.cu_rb.Location = New System.Drawing.Point(43, 193)
        Me.cu_rb.Name = "cu_rb"
        Me.cu_rb.Size = New System.Drawing.Size(92, 28)
        Me.cu_rb.TabIndex = 3
        Me.cu_rb.TabStop = True
        Me.cu_rb.Text = "Custom"
        Me.cu_rb.UseVisualStyleBackColor = True
        '
        'db_rb
        '
        Me.db_rb.AutoSize = True
        Me.db_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.db_rb.ForeColor = System.Drawing.Color.Black
        Me.db_rb.Location = New System.Drawing.Point(43, 37)
        Me.db_rb.Name = "db_rb"
        Me.db_rb.Size = New System.Drawing.Size(198, 28)
        Me.db_rb.TabIndex = 2
        Me.db_rb.TabStop = True
        Me.db_rb.Text = "1198_quants_goona"
        Me.db_rb.UseVisualStyleBackColor = True
        '
        'pic_rb
        '
        Me.pic_rb.AutoSize = True
        Me.pic_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pic_rb.ForeColor = System.Drawing.Color.Black
        Me.pic_rb.Location = New System.Drawing.Point(43, 115)
        Me.pic_rb.Name = "pic_rb"
        Me.pic_rb.Size = New System.Drawing.Size(304, 28)
        Me.pic_rb.TabIndex = 1
        Me.pic_rb.TabStop = True
        Me.pic_rb.Text = "Pictures\Brarevia_photographs"
        Me.pic_rb.UseVisualStyleBackColor = True
        '
        'doc_rb
        '
        Me.doc_rb.AutoSize = True
        Me.doc_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.doc_rb.ForeColor = System.Drawing.Color.Black
        Me.doc_rb.Location = New System.Drawing.Point(43, 76)
        Me.doc_rb.Name = "doc_rb"
        Me.doc_rb.Size = New System.Drawing.Size(333, 28)
        Me.doc_rb.TabIndex = 0
        Me.doc_rb.TabStop = True
        Me.doc_rb.Text = "Documents\Brarevia_photographs"
        Me.doc_rb.UseVisualStyleBackColor = True
        '
        'fname_lab
        '
        Me.fname_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fname_lab.ForeColor = System.Drawing.Color.Black
        Me.fname_lab.Location = New System.Drawing.Point(126, 57)
        Me.fname_lab.Name = "fname_lab"
        Me.fname_lab.Size = New System.Drawing.Size(249, 40)
        Me.fname_lab.TabIndex = 100
        Me.fname_lab.Text = "Enter Photograph Folder Name"
        Me.fname_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fname_tb
        '
        Me.fname_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.fname_tb.Location = New System.Drawing.Point(375, 62)
        Me.fname_tb.MaxLength = 55
        Me.fname_tb.Name = "fname_tb"
        Me.fname_tb.Size = New System.Drawing.Size(272, 31)
        Me.fname_tb.TabIndex = 99
        Me.fname_tb.Text = "photos"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(4, 370)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 47)
        Me.Label2.TabIndex = 102
        Me.Label2.Text = "Selected Path"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DimGray
        Me.Label6.Location = New System.Drawing.Point(94, 101)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(596, 30)
        Me.Label6.TabIndex = 104
        Me.Label6.Text = "It is recommended that photographs are kept in a unique folder for each site/job."
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'photo_path_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(811, 476)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.pathy)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.fname_lab)
        Me.Controls.Add(Me.fname_hlp)
        Me.Controls.Add(Me.fname_tb)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Button6)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "photo_path_form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents fname_hlp As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents pathy As System.Windows.Forms.TextBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ax_rb As System.Windows.Forms.RadioButton
    Friend WithEvents fname_lab As System.Windows.Forms.Label
    Friend WithEvents fname_tb As System.Windows.Forms.TextBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents cu_rb As System.Windows.Forms.RadioButton
    Friend WithEvents db_rb As System.Windows.Forms.RadioButton
    Friend WithEvents pic_rb As System.Windows.Forms.RadioButton
    Friend WithEvents doc_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
End Class
