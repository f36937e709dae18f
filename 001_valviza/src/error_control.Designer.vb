<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class error_control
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
        Me.ec_clb = New System.Windows.Forms.CheckedListBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.okbut = New System.Windows.Forms.Button()
        Me.clr_but = New System.Windows.Forms.Button()
        Me.res_but = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(380, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tick the fields that must not be left empty:"
        '
        'ec_clb
        '
        Me.ec_clb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ec_clb.Location = New System.Drawing.Point(10, 30)
        Me.ec_clb.CheckOnClick = True
        Me.ec_clb.IntegralHeight = False
        Me.ec_clb.Name = "ec_clb"
        Me.ec_clb.Size = New System.Drawing.Size(380, 370)
        Me.ec_clb.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.okbut)
        Me.Panel1.Controls.Add(Me.clr_but)
        Me.Panel1.Controls.Add(Me.res_but)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 408)
        Me.Panel1.Padding = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(400, 45)
        Me.Panel1.TabIndex = 2
        '
        'okbut
        '
        Me.okbut.Dock = System.Windows.Forms.DockStyle.Right
        Me.okbut.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.okbut.Location = New System.Drawing.Point(276, 4)
        Me.okbut.Name = "okbut"
        Me.okbut.Size = New System.Drawing.Size(120, 37)
        Me.okbut.TabIndex = 3
        Me.okbut.Text = "Close"
        Me.okbut.UseVisualStyleBackColor = True
        '
        'clr_but
        '
        Me.clr_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.clr_but.Location = New System.Drawing.Point(134, 4)
        Me.clr_but.Name = "clr_but"
        Me.clr_but.Size = New System.Drawing.Size(110, 37)
        Me.clr_but.TabIndex = 4
        Me.clr_but.Text = "Clear All"
        Me.clr_but.UseVisualStyleBackColor = True
        '
        'res_but
        '
        Me.res_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.res_but.Location = New System.Drawing.Point(4, 4)
        Me.res_but.Name = "res_but"
        Me.res_but.Size = New System.Drawing.Size(130, 37)
        Me.res_but.TabIndex = 5
        Me.res_but.Text = "Template Defaults"
        Me.res_but.UseVisualStyleBackColor = True
        '
        'error_control
        '
        Me.AcceptButton = Me.okbut
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.okbut
        Me.ClientSize = New System.Drawing.Size(400, 453)
        Me.ControlBox = False
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ec_clb)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "error_control"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Set Mandatory Fields"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ec_clb As System.Windows.Forms.CheckedListBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents okbut As System.Windows.Forms.Button
    Friend WithEvents clr_but As System.Windows.Forms.Button
    Friend WithEvents res_but As System.Windows.Forms.Button
End Class
