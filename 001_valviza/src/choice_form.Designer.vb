<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class choice_form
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.bot_rb = New System.Windows.Forms.RadioButton()
        Me.mid_rb = New System.Windows.Forms.RadioButton()
        Me.top_rb = New System.Windows.Forms.RadioButton()
        Me.tit_lab = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mtit_lab = New System.Windows.Forms.Label()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.bot_rb)
        Me.Panel2.Controls.Add(Me.mid_rb)
        Me.Panel2.Controls.Add(Me.top_rb)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(8, 156)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel2.Size = New System.Drawing.Size(615, 149)
        Me.Panel2.TabIndex = 102
        '
        'bot_rb
        '
        Me.bot_rb.BackColor = System.Drawing.Color.White
        Me.bot_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bot_rb.ForeColor = System.Drawing.Color.DarkRed
        Me.bot_rb.Location = New System.Drawing.Point(4, 101)
        Me.bot_rb.Margin = New System.Windows.Forms.Padding(0)
        Me.bot_rb.Name = "bot_rb"
        Me.bot_rb.Size = New System.Drawing.Size(605, 34)
        Me.bot_rb.TabIndex = 105
        Me.bot_rb.TabStop = True
        Me.bot_rb.Text = "xxxxxxxxxx"
        Me.bot_rb.UseVisualStyleBackColor = False
        '
        'mid_rb
        '
        Me.mid_rb.BackColor = System.Drawing.Color.White
        Me.mid_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mid_rb.ForeColor = System.Drawing.Color.DarkRed
        Me.mid_rb.Location = New System.Drawing.Point(4, 56)
        Me.mid_rb.Margin = New System.Windows.Forms.Padding(0)
        Me.mid_rb.Name = "mid_rb"
        Me.mid_rb.Size = New System.Drawing.Size(605, 34)
        Me.mid_rb.TabIndex = 104
        Me.mid_rb.TabStop = True
        Me.mid_rb.Text = "xxxxxxxxxxxx"
        Me.mid_rb.UseVisualStyleBackColor = False
        '
        'top_rb
        '
        Me.top_rb.BackColor = System.Drawing.Color.White
        Me.top_rb.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.top_rb.ForeColor = System.Drawing.Color.DarkRed
        Me.top_rb.Location = New System.Drawing.Point(4, 11)
        Me.top_rb.Margin = New System.Windows.Forms.Padding(0)
        Me.top_rb.Name = "top_rb"
        Me.top_rb.Size = New System.Drawing.Size(605, 34)
        Me.top_rb.TabIndex = 0
        Me.top_rb.TabStop = True
        Me.top_rb.Text = "xxxxxxxxxxxx"
        Me.top_rb.UseVisualStyleBackColor = False
        '
        'tit_lab
        '
        Me.tit_lab.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tit_lab.Dock = System.Windows.Forms.DockStyle.Top
        Me.tit_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tit_lab.ForeColor = System.Drawing.Color.Black
        Me.tit_lab.Location = New System.Drawing.Point(8, 45)
        Me.tit_lab.Name = "tit_lab"
        Me.tit_lab.Size = New System.Drawing.Size(615, 111)
        Me.tit_lab.TabIndex = 103
        Me.tit_lab.Text = "Image Files already Exist in this Folder"
        Me.tit_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(219, 14)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(168, 33)
        Me.Button1.TabIndex = 104
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(8, 305)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(615, 61)
        Me.Panel1.TabIndex = 106
        '
        'mtit_lab
        '
        Me.mtit_lab.BackColor = System.Drawing.Color.White
        Me.mtit_lab.Dock = System.Windows.Forms.DockStyle.Top
        Me.mtit_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.mtit_lab.ForeColor = System.Drawing.Color.DarkBlue
        Me.mtit_lab.Location = New System.Drawing.Point(8, 8)
        Me.mtit_lab.Name = "mtit_lab"
        Me.mtit_lab.Size = New System.Drawing.Size(615, 37)
        Me.mtit_lab.TabIndex = 108
        Me.mtit_lab.Text = "CHOOSE OPTION"
        Me.mtit_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'choice_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(631, 374)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.tit_lab)
        Me.Controls.Add(Me.mtit_lab)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "choice_form"
        Me.Padding = New System.Windows.Forms.Padding(8)
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents top_rb As System.Windows.Forms.RadioButton
    Friend WithEvents bot_rb As System.Windows.Forms.RadioButton
    Friend WithEvents mid_rb As System.Windows.Forms.RadioButton
    Friend WithEvents tit_lab As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents mtit_lab As System.Windows.Forms.Label

End Class
