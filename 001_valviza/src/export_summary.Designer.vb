<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class export_summary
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
        Me.fields_clb = New System.Windows.Forms.CheckedListBox()
        Me.zero_cb = New System.Windows.Forms.CheckBox()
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
        Me.Label1.Text = "Summary Filter"
        '
        'filter_cb
        '
        Me.filter_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filter_cb.Location = New System.Drawing.Point(120, 12)
        Me.filter_cb.Name = "filter_cb"
        Me.filter_cb.Size = New System.Drawing.Size(388, 21)
        Me.filter_cb.TabIndex = 1
        '
        'fields_clb
        '
        Me.fields_clb.CheckOnClick = True
        Me.fields_clb.Location = New System.Drawing.Point(12, 45)
        Me.fields_clb.Name = "fields_clb"
        Me.fields_clb.Size = New System.Drawing.Size(496, 240)
        Me.fields_clb.TabIndex = 2
        '
        'zero_cb
        '
        Me.zero_cb.Location = New System.Drawing.Point(12, 295)
        Me.zero_cb.Name = "zero_cb"
        Me.zero_cb.Size = New System.Drawing.Size(400, 24)
        Me.zero_cb.TabIndex = 3
        Me.zero_cb.Text = "Include list entries with no records"
        Me.zero_cb.UseVisualStyleBackColor = True
        '
        'file_but
        '
        Me.file_but.Location = New System.Drawing.Point(12, 355)
        Me.file_but.Name = "file_but"
        Me.file_but.Size = New System.Drawing.Size(150, 32)
        Me.file_but.TabIndex = 4
        Me.file_but.Text = "Export to File..."
        Me.file_but.UseVisualStyleBackColor = True
        '
        'clip_but
        '
        Me.clip_but.Location = New System.Drawing.Point(170, 355)
        Me.clip_but.Name = "clip_but"
        Me.clip_but.Size = New System.Drawing.Size(150, 32)
        Me.clip_but.TabIndex = 5
        Me.clip_but.Text = "Copy to Clipboard"
        Me.clip_but.UseVisualStyleBackColor = True
        '
        'close_but
        '
        Me.close_but.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.close_but.Location = New System.Drawing.Point(408, 355)
        Me.close_but.Name = "close_but"
        Me.close_but.Size = New System.Drawing.Size(100, 32)
        Me.close_but.TabIndex = 6
        Me.close_but.Text = "Close"
        Me.close_but.UseVisualStyleBackColor = True
        '
        'export_summary
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.close_but
        Me.ClientSize = New System.Drawing.Size(520, 400)
        Me.Controls.Add(Me.close_but)
        Me.Controls.Add(Me.clip_but)
        Me.Controls.Add(Me.file_but)
        Me.Controls.Add(Me.zero_cb)
        Me.Controls.Add(Me.fields_clb)
        Me.Controls.Add(Me.filter_cb)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "export_summary"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Export Text Summary"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents filter_cb As System.Windows.Forms.ComboBox
    Friend WithEvents fields_clb As System.Windows.Forms.CheckedListBox
    Friend WithEvents zero_cb As System.Windows.Forms.CheckBox
    Friend WithEvents file_but As System.Windows.Forms.Button
    Friend WithEvents clip_but As System.Windows.Forms.Button
    Friend WithEvents close_but As System.Windows.Forms.Button
End Class
