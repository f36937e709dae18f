<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class axomedit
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
        Me.atb_tb = New System.Windows.Forms.TextBox()
        Me.atb_cb = New System.Windows.Forms.ComboBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.notes_cb = New System.Windows.Forms.CheckBox()
        Me.fdn_but = New System.Windows.Forms.Button()
        Me.fup_but = New System.Windows.Forms.Button()
        Me.can_but = New System.Windows.Forms.Button()
        Me.ok_but = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'atb_tb
        '
        Me.atb_tb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.atb_tb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.atb_tb.Location = New System.Drawing.Point(0, 28)
        Me.atb_tb.Name = "atb_tb"
        Me.atb_tb.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.atb_tb.Size = New System.Drawing.Size(520, 188)
        Me.atb_tb.TabIndex = 0
        '
        'atb_cb
        '
        Me.atb_cb.Dock = System.Windows.Forms.DockStyle.Top
        Me.atb_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.atb_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.atb_cb.Location = New System.Drawing.Point(0, 0)
        Me.atb_cb.Name = "atb_cb"
        Me.atb_cb.Size = New System.Drawing.Size(520, 28)
        Me.atb_cb.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightYellow
        Me.Panel1.Controls.Add(Me.notes_cb)
        Me.Panel1.Controls.Add(Me.fdn_but)
        Me.Panel1.Controls.Add(Me.fup_but)
        Me.Panel1.Controls.Add(Me.can_but)
        Me.Panel1.Controls.Add(Me.ok_but)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 216)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel1.Size = New System.Drawing.Size(520, 44)
        Me.Panel1.TabIndex = 2
        '
        'notes_cb
        '
        Me.notes_cb.Dock = System.Windows.Forms.DockStyle.Fill
        Me.notes_cb.Location = New System.Drawing.Point(83, 3)
        Me.notes_cb.Name = "notes_cb"
        Me.notes_cb.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.notes_cb.Size = New System.Drawing.Size(274, 38)
        Me.notes_cb.TabIndex = 4
        Me.notes_cb.Text = "Show Notes when the Database Opens"
        Me.notes_cb.UseVisualStyleBackColor = True
        '
        'fdn_but
        '
        Me.fdn_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.fdn_but.Location = New System.Drawing.Point(43, 3)
        Me.fdn_but.Name = "fdn_but"
        Me.fdn_but.Size = New System.Drawing.Size(40, 38)
        Me.fdn_but.TabIndex = 3
        Me.fdn_but.Text = "A-"
        Me.fdn_but.UseVisualStyleBackColor = True
        '
        'fup_but
        '
        Me.fup_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.fup_but.Location = New System.Drawing.Point(3, 3)
        Me.fup_but.Name = "fup_but"
        Me.fup_but.Size = New System.Drawing.Size(40, 38)
        Me.fup_but.TabIndex = 2
        Me.fup_but.Text = "A+"
        Me.fup_but.UseVisualStyleBackColor = True
        '
        'can_but
        '
        Me.can_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.can_but.Location = New System.Drawing.Point(357, 3)
        Me.can_but.Name = "can_but"
        Me.can_but.Size = New System.Drawing.Size(80, 38)
        Me.can_but.TabIndex = 1
        Me.can_but.Text = "Cancel"
        Me.can_but.UseVisualStyleBackColor = True
        '
        'ok_but
        '
        Me.ok_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.ok_but.Location = New System.Drawing.Point(437, 3)
        Me.ok_but.Name = "ok_but"
        Me.ok_but.Size = New System.Drawing.Size(80, 38)
        Me.ok_but.TabIndex = 0
        Me.ok_but.Text = "OK"
        Me.ok_but.UseVisualStyleBackColor = True
        '
        'axomedit
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(520, 260)
        Me.Controls.Add(Me.atb_tb)
        Me.Controls.Add(Me.atb_cb)
        Me.Controls.Add(Me.Panel1)
        Me.MinimizeBox = False
        Me.Name = "axomedit"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "axomedit"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents atb_tb As System.Windows.Forms.TextBox
    Friend WithEvents atb_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents notes_cb As System.Windows.Forms.CheckBox
    Friend WithEvents fdn_but As System.Windows.Forms.Button
    Friend WithEvents fup_but As System.Windows.Forms.Button
    Friend WithEvents can_but As System.Windows.Forms.Button
    Friend WithEvents ok_but As System.Windows.Forms.Button
End Class
