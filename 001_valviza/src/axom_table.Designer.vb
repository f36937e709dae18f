<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class axom_table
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
        Me.components = New System.ComponentModel.Container()
        Me.atb_pana = New System.Windows.Forms.Panel()
        Me.flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.top_pana = New System.Windows.Forms.Panel()
        Me.hab_lab = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ok_but = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.lstring_pana = New System.Windows.Forms.Panel()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.score_lab = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.funct_cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ExportTableAsTextToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportTableAsTextToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportTableAsImageToClipboardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExportTableAsImagejpgToFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.atb_pana.SuspendLayout()
        Me.top_pana.SuspendLayout()
        Me.lstring_pana.SuspendLayout()
        Me.funct_cms.SuspendLayout()
        Me.SuspendLayout()
        '
        'atb_pana
        '
        Me.atb_pana.Controls.Add(Me.flp)
        Me.atb_pana.Controls.Add(Me.top_pana)
        Me.atb_pana.Dock = System.Windows.Forms.DockStyle.Fill
        Me.atb_pana.Location = New System.Drawing.Point(0, 0)
        Me.atb_pana.Name = "atb_pana"
        Me.atb_pana.Size = New System.Drawing.Size(871, 479)
        Me.atb_pana.TabIndex = 18
        '
        'flp
        '
        Me.flp.AutoScroll = True
        Me.flp.BackColor = System.Drawing.Color.Gainsboro
        Me.flp.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flp.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flp.Location = New System.Drawing.Point(0, 38)
        Me.flp.Margin = New System.Windows.Forms.Padding(0)
        Me.flp.Name = "flp"
        Me.flp.Size = New System.Drawing.Size(871, 441)
        Me.flp.TabIndex = 57
        Me.flp.WrapContents = False
        '
        'top_pana
        '
        Me.top_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.top_pana.Controls.Add(Me.hab_lab)
        Me.top_pana.Controls.Add(Me.Button1)
        Me.top_pana.Dock = System.Windows.Forms.DockStyle.Top
        Me.top_pana.Location = New System.Drawing.Point(0, 0)
        Me.top_pana.Name = "top_pana"
        Me.top_pana.Size = New System.Drawing.Size(871, 38)
        Me.top_pana.TabIndex = 59
        '
        'hab_lab
        '
        Me.hab_lab.BackColor = System.Drawing.Color.BlanchedAlmond
        Me.hab_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hab_lab.Dock = System.Windows.Forms.DockStyle.Fill
        Me.hab_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.hab_lab.Location = New System.Drawing.Point(0, 0)
        Me.hab_lab.Name = "hab_lab"
        Me.hab_lab.Size = New System.Drawing.Size(689, 36)
        Me.hab_lab.TabIndex = 55
        Me.hab_lab.Text = "Result"
        Me.hab_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.PaleGreen
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(689, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(180, 36)
        Me.Button1.TabIndex = 47
        Me.Button1.Text = "Set Table"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'ok_but
        '
        Me.ok_but.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.ok_but.Dock = System.Windows.Forms.DockStyle.Right
        Me.ok_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ok_but.Location = New System.Drawing.Point(728, 5)
        Me.ok_but.Name = "ok_but"
        Me.ok_but.Size = New System.Drawing.Size(138, 38)
        Me.ok_but.TabIndex = 30
        Me.ok_but.Text = "OK"
        Me.ok_but.UseVisualStyleBackColor = False
        '
        'Button9
        '
        Me.Button9.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button9.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button9.Location = New System.Drawing.Point(5, 5)
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(94, 38)
        Me.Button9.TabIndex = 31
        Me.Button9.Text = "Cancel"
        Me.Button9.UseVisualStyleBackColor = False
        '
        'lstring_pana
        '
        Me.lstring_pana.BackColor = System.Drawing.Color.WhiteSmoke
        Me.lstring_pana.Controls.Add(Me.Button2)
        Me.lstring_pana.Controls.Add(Me.score_lab)
        Me.lstring_pana.Controls.Add(Me.Label1)
        Me.lstring_pana.Controls.Add(Me.Button9)
        Me.lstring_pana.Controls.Add(Me.ok_but)
        Me.lstring_pana.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lstring_pana.Location = New System.Drawing.Point(0, 479)
        Me.lstring_pana.Name = "lstring_pana"
        Me.lstring_pana.Padding = New System.Windows.Forms.Padding(5)
        Me.lstring_pana.Size = New System.Drawing.Size(871, 48)
        Me.lstring_pana.TabIndex = 15
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button2.Location = New System.Drawing.Point(99, 5)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(50, 38)
        Me.Button2.TabIndex = 56
        Me.Button2.Text = "More"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'score_lab
        '
        Me.score_lab.BackColor = System.Drawing.Color.White
        Me.score_lab.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.score_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.score_lab.Location = New System.Drawing.Point(210, 8)
        Me.score_lab.Name = "score_lab"
        Me.score_lab.Size = New System.Drawing.Size(504, 31)
        Me.score_lab.TabIndex = 54
        Me.score_lab.Text = "Result"
        Me.score_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(127, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 31)
        Me.Label1.TabIndex = 55
        Me.Label1.Text = "Result"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'funct_cms
        '
        Me.funct_cms.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.funct_cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ExportTableAsTextToClipboardToolStripMenuItem, Me.ExportTableAsTextToFileToolStripMenuItem, Me.ToolStripSeparator1, Me.ExportTableAsImageToClipboardToolStripMenuItem, Me.ExportTableAsImagejpgToFileToolStripMenuItem})
        Me.funct_cms.Name = "source_cms"
        Me.funct_cms.Size = New System.Drawing.Size(471, 154)
        '
        'ExportTableAsTextToClipboardToolStripMenuItem
        '
        Me.ExportTableAsTextToClipboardToolStripMenuItem.Name = "ExportTableAsTextToClipboardToolStripMenuItem"
        Me.ExportTableAsTextToClipboardToolStripMenuItem.Size = New System.Drawing.Size(470, 36)
        Me.ExportTableAsTextToClipboardToolStripMenuItem.Text = "Export Table as Text to Clipboard"
        '
        'ExportTableAsTextToFileToolStripMenuItem
        '
        Me.ExportTableAsTextToFileToolStripMenuItem.Name = "ExportTableAsTextToFileToolStripMenuItem"
        Me.ExportTableAsTextToFileToolStripMenuItem.Size = New System.Drawing.Size(470, 36)
        Me.ExportTableAsTextToFileToolStripMenuItem.Text = "Export Table as Text to File ..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(467, 6)
        '
        'ExportTableAsImageToClipboardToolStripMenuItem
        '
        Me.ExportTableAsImageToClipboardToolStripMenuItem.Name = "ExportTableAsImageToClipboardToolStripMenuItem"
        Me.ExportTableAsImageToClipboardToolStripMenuItem.Size = New System.Drawing.Size(470, 36)
        Me.ExportTableAsImageToClipboardToolStripMenuItem.Text = "Export Table as Image to Clipboard"
        '
        'ExportTableAsImagejpgToFileToolStripMenuItem
        '
        Me.ExportTableAsImagejpgToFileToolStripMenuItem.Name = "ExportTableAsImagejpgToFileToolStripMenuItem"
        Me.ExportTableAsImagejpgToFileToolStripMenuItem.Size = New System.Drawing.Size(470, 36)
        Me.ExportTableAsImagejpgToFileToolStripMenuItem.Text = "Export Table as Image (png) to File..."
        '
        'axom_table
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(871, 527)
        Me.Controls.Add(Me.atb_pana)
        Me.Controls.Add(Me.lstring_pana)
        Me.Name = "axom_table"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Table Field"
        Me.atb_pana.ResumeLayout(False)
        Me.top_pana.ResumeLayout(False)
        Me.lstring_pana.ResumeLayout(False)
        Me.funct_cms.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents atb_pana As System.Windows.Forms.Panel
    Friend WithEvents ok_but As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents lstring_pana As System.Windows.Forms.Panel
    Friend WithEvents flp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents score_lab As System.Windows.Forms.Label
    Friend WithEvents top_pana As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents hab_lab As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents funct_cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ExportTableAsTextToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportTableAsImagejpgToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportTableAsTextToFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExportTableAsImageToClipboardToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
