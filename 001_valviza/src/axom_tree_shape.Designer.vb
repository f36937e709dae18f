<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class axom_tree_shape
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
        Me.ima_pana = New System.Windows.Forms.Panel()
        Me.ima_6_but = New System.Windows.Forms.Button()
        Me.ima_5_but = New System.Windows.Forms.Button()
        Me.ima_3_but = New System.Windows.Forms.Button()
        Me.ima_2_but = New System.Windows.Forms.Button()
        Me.ima_1_but = New System.Windows.Forms.Button()
        Me.ima_pana.SuspendLayout()
        Me.SuspendLayout()
        '
        'ima_pana
        '
        Me.ima_pana.BackColor = System.Drawing.Color.White
        Me.ima_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ima_pana.Controls.Add(Me.ima_6_but)
        Me.ima_pana.Controls.Add(Me.ima_5_but)
        Me.ima_pana.Controls.Add(Me.ima_3_but)
        Me.ima_pana.Controls.Add(Me.ima_2_but)
        Me.ima_pana.Controls.Add(Me.ima_1_but)
        Me.ima_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.ima_pana.Location = New System.Drawing.Point(0, 0)
        Me.ima_pana.Name = "ima_pana"
        Me.ima_pana.Padding = New System.Windows.Forms.Padding(8)
        Me.ima_pana.Size = New System.Drawing.Size(464, 178)
        Me.ima_pana.TabIndex = 12
        '
        'ima_6_but
        '
        Me.ima_6_but.BackgroundImage = My.Resources.Resources.treeshapes6
        Me.ima_6_but.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ima_6_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.ima_6_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ima_6_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ima_6_but.Location = New System.Drawing.Point(368, 8)
        Me.ima_6_but.Name = "ima_6_but"
        Me.ima_6_but.Size = New System.Drawing.Size(90, 160)
        Me.ima_6_but.TabIndex = 5
        Me.ima_6_but.Text = "5"
        Me.ima_6_but.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ima_6_but.UseVisualStyleBackColor = True
        '
        'ima_5_but
        '
        Me.ima_5_but.BackgroundImage = My.Resources.Resources.treeshapes5
        Me.ima_5_but.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ima_5_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.ima_5_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ima_5_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ima_5_but.Location = New System.Drawing.Point(278, 8)
        Me.ima_5_but.Name = "ima_5_but"
        Me.ima_5_but.Size = New System.Drawing.Size(90, 160)
        Me.ima_5_but.TabIndex = 4
        Me.ima_5_but.Text = "4"
        Me.ima_5_but.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ima_5_but.UseVisualStyleBackColor = True
        '
        'ima_3_but
        '
        Me.ima_3_but.BackColor = System.Drawing.Color.Yellow
        Me.ima_3_but.BackgroundImage = My.Resources.Resources.treeshapes3
        Me.ima_3_but.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ima_3_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.ima_3_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ima_3_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ima_3_but.Location = New System.Drawing.Point(188, 8)
        Me.ima_3_but.Name = "ima_3_but"
        Me.ima_3_but.Size = New System.Drawing.Size(90, 160)
        Me.ima_3_but.TabIndex = 2
        Me.ima_3_but.Text = "3"
        Me.ima_3_but.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ima_3_but.UseVisualStyleBackColor = False
        '
        'ima_2_but
        '
        Me.ima_2_but.BackgroundImage = My.Resources.Resources.treeshapes2
        Me.ima_2_but.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ima_2_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.ima_2_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ima_2_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ima_2_but.Location = New System.Drawing.Point(98, 8)
        Me.ima_2_but.Name = "ima_2_but"
        Me.ima_2_but.Size = New System.Drawing.Size(90, 160)
        Me.ima_2_but.TabIndex = 1
        Me.ima_2_but.Text = "2"
        Me.ima_2_but.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ima_2_but.UseVisualStyleBackColor = True
        '
        'ima_1_but
        '
        Me.ima_1_but.BackgroundImage = My.Resources.Resources.treeshapes1
        Me.ima_1_but.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ima_1_but.Dock = System.Windows.Forms.DockStyle.Left
        Me.ima_1_but.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ima_1_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ima_1_but.Location = New System.Drawing.Point(8, 8)
        Me.ima_1_but.Name = "ima_1_but"
        Me.ima_1_but.Size = New System.Drawing.Size(90, 160)
        Me.ima_1_but.TabIndex = 0
        Me.ima_1_but.Text = "1"
        Me.ima_1_but.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.ima_1_but.UseVisualStyleBackColor = True
        '
        'axom_tree_shape
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(464, 181)
        Me.Controls.Add(Me.ima_pana)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "axom_tree_shape"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Select Tree Crown Shape"
        Me.ima_pana.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ima_pana As System.Windows.Forms.Panel
    Friend WithEvents ima_1_but As System.Windows.Forms.Button
    Friend WithEvents ima_5_but As System.Windows.Forms.Button
    Friend WithEvents ima_3_but As System.Windows.Forms.Button
    Friend WithEvents ima_2_but As System.Windows.Forms.Button
    Friend WithEvents ima_6_but As System.Windows.Forms.Button
End Class
