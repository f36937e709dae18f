<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cb_mod_form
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tb_tb = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.etb_tb = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.id_tb = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_tb = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.canbut = New System.Windows.Forms.Button()
        Me.okbut = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Grid Title:"
        '
        'tb_tb
        '
        Me.tb_tb.Location = New System.Drawing.Point(110, 9)
        Me.tb_tb.MaxLength = 50
        Me.tb_tb.Name = "tb_tb"
        Me.tb_tb.Size = New System.Drawing.Size(150, 20)
        Me.tb_tb.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(270, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Edit Title:"
        '
        'etb_tb
        '
        Me.etb_tb.Location = New System.Drawing.Point(350, 9)
        Me.etb_tb.MaxLength = 50
        Me.etb_tb.Name = "etb_tb"
        Me.etb_tb.Size = New System.Drawing.Size(150, 20)
        Me.etb_tb.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 38)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(90, 13)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "System Name:"
        '
        'id_tb
        '
        Me.id_tb.Location = New System.Drawing.Point(110, 35)
        Me.id_tb.MaxLength = 50
        Me.id_tb.Name = "id_tb"
        Me.id_tb.Size = New System.Drawing.Size(150, 20)
        Me.id_tb.TabIndex = 5
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(10, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(490, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Pages and tick boxes, one a line (a line starting with > is a tick box of the page above it):"
        '
        'cb_tb
        '
        Me.cb_tb.Location = New System.Drawing.Point(10, 84)
        Me.cb_tb.AcceptsReturn = True
        Me.cb_tb.MaxLength = 0
        Me.cb_tb.Multiline = True
        Me.cb_tb.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.cb_tb.Name = "cb_tb"
        Me.cb_tb.Size = New System.Drawing.Size(490, 320)
        Me.cb_tb.TabIndex = 7
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.canbut)
        Me.Panel1.Controls.Add(Me.okbut)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 410)
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(512, 45)
        Me.Panel1.TabIndex = 8
        '
        'canbut
        '
        Me.canbut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.canbut.Dock = System.Windows.Forms.DockStyle.Left
        Me.canbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.canbut.Location = New System.Drawing.Point(4, 4)
        Me.canbut.Name = "canbut"
        Me.canbut.Size = New System.Drawing.Size(119, 37)
        Me.canbut.TabIndex = 9
        Me.canbut.Text = "Cancel"
        Me.canbut.UseVisualStyleBackColor = True
        '
        'okbut
        '
        Me.okbut.Dock = System.Windows.Forms.DockStyle.Right
        Me.okbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okbut.Location = New System.Drawing.Point(0, 4)
        Me.okbut.Name = "okbut"
        Me.okbut.Size = New System.Drawing.Size(120, 37)
        Me.okbut.TabIndex = 10
        Me.okbut.Text = "OK"
        Me.okbut.UseVisualStyleBackColor = True
        '
        'cb_mod_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.canbut
        Me.ClientSize = New System.Drawing.Size(512, 455)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.cb_tb)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.id_tb)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.etb_tb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tb_tb)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "cb_mod_form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tick Box Pages Field"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents tb_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents etb_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents id_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cb_tb As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents canbut As System.Windows.Forms.Button
    Friend WithEvents okbut As System.Windows.Forms.Button
End Class
