<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class import_form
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
        Me.Label2 = New System.Windows.Forms.Label()
        Me.path_tb = New System.Windows.Forms.TextBox()
        Me.browse_but = New System.Windows.Forms.Button()
        Me.import_but = New System.Windows.Forms.Button()
        Me.close_but = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Import Filter"
        '
        'filter_cb
        '
        Me.filter_cb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.filter_cb.Location = New System.Drawing.Point(120, 12)
        Me.filter_cb.Name = "filter_cb"
        Me.filter_cb.Size = New System.Drawing.Size(388, 21)
        Me.filter_cb.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(12, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Text File"
        '
        'path_tb
        '
        Me.path_tb.Location = New System.Drawing.Point(120, 45)
        Me.path_tb.Name = "path_tb"
        Me.path_tb.Size = New System.Drawing.Size(300, 20)
        Me.path_tb.TabIndex = 3
        '
        'browse_but
        '
        Me.browse_but.Location = New System.Drawing.Point(428, 43)
        Me.browse_but.Name = "browse_but"
        Me.browse_but.Size = New System.Drawing.Size(80, 24)
        Me.browse_but.TabIndex = 4
        Me.browse_but.Text = "File..."
        Me.browse_but.UseVisualStyleBackColor = True
        '
        'import_but
        '
        Me.import_but.Location = New System.Drawing.Point(300, 100)
        Me.import_but.Name = "import_but"
        Me.import_but.Size = New System.Drawing.Size(100, 32)
        Me.import_but.TabIndex = 5
        Me.import_but.Text = "Import"
        Me.import_but.UseVisualStyleBackColor = True
        '
        'close_but
        '
        Me.close_but.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.close_but.Location = New System.Drawing.Point(408, 100)
        Me.close_but.Name = "close_but"
        Me.close_but.Size = New System.Drawing.Size(100, 32)
        Me.close_but.TabIndex = 6
        Me.close_but.Text = "Close"
        Me.close_but.UseVisualStyleBackColor = True
        '
        'import_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.close_but
        Me.ClientSize = New System.Drawing.Size(520, 150)
        Me.Controls.Add(Me.close_but)
        Me.Controls.Add(Me.import_but)
        Me.Controls.Add(Me.browse_but)
        Me.Controls.Add(Me.path_tb)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.filter_cb)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "import_form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Import Text"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents filter_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents path_tb As System.Windows.Forms.TextBox
    Friend WithEvents browse_but As System.Windows.Forms.Button
    Friend WithEvents import_but As System.Windows.Forms.Button
    Friend WithEvents close_but As System.Windows.Forms.Button
End Class
