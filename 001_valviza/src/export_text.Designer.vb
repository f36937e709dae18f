<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class export_text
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
        Me.filter_cb = New System.Windows.Forms.ComboBox()
        Me.cmd_lb = New System.Windows.Forms.ListBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cmd_cb = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.field_cb = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.text_tb = New System.Windows.Forms.TextBox()
        Me.add_but = New System.Windows.Forms.Button()
        Me.del_but = New System.Windows.Forms.Button()
        Me.new_but = New System.Windows.Forms.Button()
        Me.header_cb = New System.Windows.Forms.CheckBox()
        Me.file_but = New System.Windows.Forms.Button()
        Me.clip_but = New System.Windows.Forms.Button()
        Me.close_but = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Export Filter"
        '
        'filter_cb
        '
        Me.filter_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filter_cb.Location = New System.Drawing.Point(120, 12)
        Me.filter_cb.Name = "filter_cb"
        Me.filter_cb.Size = New System.Drawing.Size(428, 21)
        Me.filter_cb.TabIndex = 1
        '
        'cmd_lb
        '
        Me.cmd_lb.Location = New System.Drawing.Point(12, 45)
        Me.cmd_lb.Name = "cmd_lb"
        Me.cmd_lb.Size = New System.Drawing.Size(536, 160)
        Me.cmd_lb.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 218)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Command"
        '
        'cmd_cb
        '
        Me.cmd_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmd_cb.Location = New System.Drawing.Point(120, 215)
        Me.cmd_cb.Name = "cmd_cb"
        Me.cmd_cb.Size = New System.Drawing.Size(300, 21)
        Me.cmd_cb.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(12, 248)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Field"
        '
        'field_cb
        '
        Me.field_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.field_cb.Location = New System.Drawing.Point(120, 245)
        Me.field_cb.Name = "field_cb"
        Me.field_cb.Size = New System.Drawing.Size(300, 21)
        Me.field_cb.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(12, 278)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Text / Name"
        '
        'text_tb
        '
        Me.text_tb.Location = New System.Drawing.Point(120, 275)
        Me.text_tb.Name = "text_tb"
        Me.text_tb.Size = New System.Drawing.Size(300, 20)
        Me.text_tb.TabIndex = 8
        '
        'add_but
        '
        Me.add_but.Location = New System.Drawing.Point(428, 213)
        Me.add_but.Name = "add_but"
        Me.add_but.Size = New System.Drawing.Size(120, 26)
        Me.add_but.TabIndex = 9
        Me.add_but.Text = "Add Command"
        Me.add_but.UseVisualStyleBackColor = True
        '
        'del_but
        '
        Me.del_but.Location = New System.Drawing.Point(428, 243)
        Me.del_but.Name = "del_but"
        Me.del_but.Size = New System.Drawing.Size(120, 26)
        Me.del_but.TabIndex = 10
        Me.del_but.Text = "Delete Command"
        Me.del_but.UseVisualStyleBackColor = True
        '
        'new_but
        '
        Me.new_but.Location = New System.Drawing.Point(428, 273)
        Me.new_but.Name = "new_but"
        Me.new_but.Size = New System.Drawing.Size(120, 26)
        Me.new_but.TabIndex = 11
        Me.new_but.Text = "New Filter"
        Me.new_but.UseVisualStyleBackColor = True
        '
        'header_cb
        '
        Me.header_cb.Location = New System.Drawing.Point(12, 310)
        Me.header_cb.Name = "header_cb"
        Me.header_cb.Size = New System.Drawing.Size(300, 24)
        Me.header_cb.TabIndex = 12
        Me.header_cb.Text = "Field names as first line"
        Me.header_cb.UseVisualStyleBackColor = True
        '
        'file_but
        '
        Me.file_but.Location = New System.Drawing.Point(12, 375)
        Me.file_but.Name = "file_but"
        Me.file_but.Size = New System.Drawing.Size(150, 32)
        Me.file_but.TabIndex = 13
        Me.file_but.Text = "Export to File..."
        Me.file_but.UseVisualStyleBackColor = True
        '
        'clip_but
        '
        Me.clip_but.Location = New System.Drawing.Point(170, 375)
        Me.clip_but.Name = "clip_but"
        Me.clip_but.Size = New System.Drawing.Size(150, 32)
        Me.clip_but.TabIndex = 14
        Me.clip_but.Text = "Copy to Clipboard"
        Me.clip_but.UseVisualStyleBackColor = True
        '
        'close_but
        '
        Me.close_but.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.close_but.Location = New System.Drawing.Point(448, 375)
        Me.close_but.Name = "close_but"
        Me.close_but.Size = New System.Drawing.Size(100, 32)
        Me.close_but.TabIndex = 15
        Me.close_but.Text = "Close"
        Me.close_but.UseVisualStyleBackColor = True
        '
        'export_text
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.close_but
        Me.ClientSize = New System.Drawing.Size(560, 420)
        Me.Controls.Add(Me.close_but)
        Me.Controls.Add(Me.clip_but)
        Me.Controls.Add(Me.file_but)
        Me.Controls.Add(Me.header_cb)
        Me.Controls.Add(Me.new_but)
        Me.Controls.Add(Me.del_but)
        Me.Controls.Add(Me.add_but)
        Me.Controls.Add(Me.text_tb)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.field_cb)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.cmd_cb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cmd_lb)
        Me.Controls.Add(Me.filter_cb)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "export_text"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Text"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents filter_cb As System.Windows.Forms.ComboBox
    Friend WithEvents cmd_lb As System.Windows.Forms.ListBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmd_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents field_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents text_tb As System.Windows.Forms.TextBox
    Friend WithEvents add_but As System.Windows.Forms.Button
    Friend WithEvents del_but As System.Windows.Forms.Button
    Friend WithEvents new_but As System.Windows.Forms.Button
    Friend WithEvents header_cb As System.Windows.Forms.CheckBox
    Friend WithEvents file_but As System.Windows.Forms.Button
    Friend WithEvents clip_but As System.Windows.Forms.Button
    Friend WithEvents close_but As System.Windows.Forms.Button
End Class
