<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class site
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
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.cms_more = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem26 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem27 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator78 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem28 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator79 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteSelectedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator77 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem29 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadDefaultFieldsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopySelectedAndAddToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.ExportAllFieldsAsFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.LoadAllFieldsFromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.ImportSelectedFieldsFromFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.HiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.YouToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.axon_strip = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.add_cms = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripMenuItem()
        Me.okd = New System.Windows.Forms.OpenFileDialog()
        Me.skd = New System.Windows.Forms.SaveFileDialog()
        Me.Panel2.SuspendLayout()
        Me.cms_more.SuspendLayout()
        Me.axon_strip.SuspendLayout()
        Me.add_cms.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Label12)
        Me.Panel2.Controls.Add(Me.Button4)
        Me.Panel2.Controls.Add(Me.Button3)
        Me.Panel2.Controls.Add(Me.Button6)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.Button1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 518)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel2.Size = New System.Drawing.Size(884, 43)
        Me.Panel2.TabIndex = 61
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.LightYellow
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label12.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(262, 3)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(97, 35)
        Me.Label12.TabIndex = 54
        Me.Label12.Text = "More ..."
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Button4.BackColor = System.Drawing.Color.White
        Me.Button4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = Global.valviza.My.Resources.Resources.down_object1
        Me.Button4.Location = New System.Drawing.Point(206, 3)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(56, 35)
        Me.Button4.TabIndex = 57
        Me.Button4.UseVisualStyleBackColor = False
        '
        'Button3
        '
        Me.Button3.BackColor = System.Drawing.Color.White
        Me.Button3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Image = Global.valviza.My.Resources.Resources.up_object1
        Me.Button3.Location = New System.Drawing.Point(150, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(56, 35)
        Me.Button3.TabIndex = 56
        Me.Button3.UseVisualStyleBackColor = False
        '
        'Button6
        '
        Me.Button6.BackColor = System.Drawing.Color.Azure
        Me.Button6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Button6.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button6.Location = New System.Drawing.Point(78, 3)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(72, 35)
        Me.Button6.TabIndex = 15
        Me.Button6.Text = "Edit"
        Me.Button6.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LavenderBlush
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(3, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(75, 35)
        Me.Label1.TabIndex = 59
        Me.Label1.Text = "Add ..."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(735, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(144, 35)
        Me.Button1.TabIndex = 1
        Me.Button1.Text = "Apply and Exit"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'flp
        '
        Me.flp.AutoScroll = True
        Me.flp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.flp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flp.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flp.Location = New System.Drawing.Point(0, 0)
        Me.flp.Margin = New System.Windows.Forms.Padding(0)
        Me.flp.Name = "flp"
        Me.flp.Size = New System.Drawing.Size(884, 518)
        Me.flp.TabIndex = 62
        Me.flp.WrapContents = False
        '
        'cms_more
        '
        Me.cms_more.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cms_more.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.cms_more.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem26, Me.ToolStripMenuItem27, Me.ToolStripSeparator78, Me.ToolStripMenuItem28, Me.ToolStripSeparator79, Me.DeleteSelectedToolStripMenuItem, Me.ToolStripSeparator77, Me.ToolStripMenuItem29, Me.ToolStripSeparator5, Me.LoadDefaultFieldsToolStripMenuItem, Me.ToolStripSeparator4, Me.CopySelectedAndAddToolStripMenuItem, Me.ToolStripSeparator6, Me.ExportAllFieldsAsFileToolStripMenuItem, Me.ToolStripSeparator7, Me.LoadAllFieldsFromFileToolStripMenuItem, Me.ToolStripSeparator8, Me.ImportSelectedFieldsFromFileToolStripMenuItem})
        Me.cms_more.Name = "cms_image"
        Me.cms_more.Size = New System.Drawing.Size(370, 352)
        '
        'ToolStripMenuItem26
        '
        Me.ToolStripMenuItem26.ForeColor = System.Drawing.Color.DarkGreen
        Me.ToolStripMenuItem26.Name = "ToolStripMenuItem26"
        Me.ToolStripMenuItem26.Size = New System.Drawing.Size(369, 30)
        Me.ToolStripMenuItem26.Text = "Export as Text to Clipboard"
        '
        'ToolStripMenuItem27
        '
        Me.ToolStripMenuItem27.ForeColor = System.Drawing.Color.DarkGreen
        Me.ToolStripMenuItem27.Name = "ToolStripMenuItem27"
        Me.ToolStripMenuItem27.Size = New System.Drawing.Size(369, 30)
        Me.ToolStripMenuItem27.Text = "Export as Text (if user data exists)"
        '
        'ToolStripSeparator78
        '
        Me.ToolStripSeparator78.Name = "ToolStripSeparator78"
        Me.ToolStripSeparator78.Size = New System.Drawing.Size(366, 6)
        '
        'ToolStripMenuItem28
        '
        Me.ToolStripMenuItem28.ForeColor = System.Drawing.Color.DarkRed
        Me.ToolStripMenuItem28.Name = "ToolStripMenuItem28"
        Me.ToolStripMenuItem28.Size = New System.Drawing.Size(369, 30)
        Me.ToolStripMenuItem28.Text = "Erase All User Data"
        '
        'ToolStripSeparator79
        '
        Me.ToolStripSeparator79.Name = "ToolStripSeparator79"
        Me.ToolStripSeparator79.Size = New System.Drawing.Size(366, 6)
        '
        'DeleteSelectedToolStripMenuItem
        '
        Me.DeleteSelectedToolStripMenuItem.ForeColor = System.Drawing.Color.DarkRed
        Me.DeleteSelectedToolStripMenuItem.Image = Global.valviza.My.Resources.Resources.del_menu
        Me.DeleteSelectedToolStripMenuItem.Name = "DeleteSelectedToolStripMenuItem"
        Me.DeleteSelectedToolStripMenuItem.Size = New System.Drawing.Size(369, 30)
        Me.DeleteSelectedToolStripMenuItem.Text = "Delete Selected Field"
        '
        'ToolStripSeparator77
        '
        Me.ToolStripSeparator77.Name = "ToolStripSeparator77"
        Me.ToolStripSeparator77.Size = New System.Drawing.Size(366, 6)
        '
        'ToolStripMenuItem29
        '
        Me.ToolStripMenuItem29.ForeColor = System.Drawing.Color.DarkRed
        Me.ToolStripMenuItem29.Name = "ToolStripMenuItem29"
        Me.ToolStripMenuItem29.Size = New System.Drawing.Size(369, 30)
        Me.ToolStripMenuItem29.Text = "Delete All Fields"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(366, 6)
        '
        'LoadDefaultFieldsToolStripMenuItem
        '
        Me.LoadDefaultFieldsToolStripMenuItem.Image = Global.valviza.My.Resources.Resources.set_clm
        Me.LoadDefaultFieldsToolStripMenuItem.Name = "LoadDefaultFieldsToolStripMenuItem"
        Me.LoadDefaultFieldsToolStripMenuItem.Size = New System.Drawing.Size(369, 30)
        Me.LoadDefaultFieldsToolStripMenuItem.Text = "Load Default Fields"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(366, 6)
        '
        'CopySelectedAndAddToolStripMenuItem
        '
        Me.CopySelectedAndAddToolStripMenuItem.Image = Global.valviza.My.Resources.Resources.copy_clm4
        Me.CopySelectedAndAddToolStripMenuItem.Name = "CopySelectedAndAddToolStripMenuItem"
        Me.CopySelectedAndAddToolStripMenuItem.Size = New System.Drawing.Size(369, 30)
        Me.CopySelectedAndAddToolStripMenuItem.Text = "Copy Selected and Add as New"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(366, 6)
        '
        'ExportAllFieldsAsFileToolStripMenuItem
        '
        Me.ExportAllFieldsAsFileToolStripMenuItem.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ExportAllFieldsAsFileToolStripMenuItem.Name = "ExportAllFieldsAsFileToolStripMenuItem"
        Me.ExportAllFieldsAsFileToolStripMenuItem.Size = New System.Drawing.Size(369, 30)
        Me.ExportAllFieldsAsFileToolStripMenuItem.Text = "Save All Fields as File ..."
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(366, 6)
        '
        'LoadAllFieldsFromFileToolStripMenuItem
        '
        Me.LoadAllFieldsFromFileToolStripMenuItem.ForeColor = System.Drawing.Color.MidnightBlue
        Me.LoadAllFieldsFromFileToolStripMenuItem.Name = "LoadAllFieldsFromFileToolStripMenuItem"
        Me.LoadAllFieldsFromFileToolStripMenuItem.Size = New System.Drawing.Size(369, 30)
        Me.LoadAllFieldsFromFileToolStripMenuItem.Text = "Load All Fields from File ..."
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(366, 6)
        '
        'ImportSelectedFieldsFromFileToolStripMenuItem
        '
        Me.ImportSelectedFieldsFromFileToolStripMenuItem.ForeColor = System.Drawing.Color.MidnightBlue
        Me.ImportSelectedFieldsFromFileToolStripMenuItem.Name = "ImportSelectedFieldsFromFileToolStripMenuItem"
        Me.ImportSelectedFieldsFromFileToolStripMenuItem.Size = New System.Drawing.Size(369, 30)
        Me.ImportSelectedFieldsFromFileToolStripMenuItem.Text = "Import Selected Fields from File ..."
        '
        'HiToolStripMenuItem
        '
        Me.HiToolStripMenuItem.Name = "HiToolStripMenuItem"
        Me.HiToolStripMenuItem.Size = New System.Drawing.Size(119, 36)
        Me.HiToolStripMenuItem.Text = "Keep"
        '
        'YouToolStripMenuItem
        '
        Me.YouToolStripMenuItem.BackColor = System.Drawing.Color.Orange
        Me.YouToolStripMenuItem.Name = "YouToolStripMenuItem"
        Me.YouToolStripMenuItem.ShowShortcutKeys = False
        Me.YouToolStripMenuItem.Size = New System.Drawing.Size(119, 36)
        Me.YouToolStripMenuItem.Text = "fss"
        '
        'axon_strip
        '
        Me.axon_strip.BackColor = System.Drawing.Color.Beige
        Me.axon_strip.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.axon_strip.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.axon_strip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HiToolStripMenuItem, Me.YouToolStripMenuItem})
        Me.axon_strip.Name = "axon_strip"
        Me.axon_strip.ShowImageMargin = False
        Me.axon_strip.Size = New System.Drawing.Size(120, 76)
        '
        'add_cms
        '
        Me.add_cms.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.add_cms.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.add_cms.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItem1, Me.ToolStripSeparator1, Me.ToolStripMenuItem3, Me.ToolStripSeparator2, Me.ToolStripMenuItem4, Me.ToolStripSeparator3, Me.ToolStripMenuItem5})
        Me.add_cms.Name = "cms_image"
        Me.add_cms.Size = New System.Drawing.Size(311, 142)
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(310, 30)
        Me.ToolStripMenuItem1.Text = "Add Text Field"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(307, 6)
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        Me.ToolStripMenuItem3.Size = New System.Drawing.Size(310, 30)
        Me.ToolStripMenuItem3.Text = "Add Dropdown Field"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(307, 6)
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        Me.ToolStripMenuItem4.Size = New System.Drawing.Size(310, 30)
        Me.ToolStripMenuItem4.Text = "Add Multiple Pick List Field"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(307, 6)
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(310, 30)
        Me.ToolStripMenuItem5.Text = "Add Date Field"
        '
        'okd
        '
        Me.okd.FileName = "OpenFileDialog1"
        '
        'site
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 561)
        Me.Controls.Add(Me.flp)
        Me.Controls.Add(Me.Panel2)
        Me.MinimumSize = New System.Drawing.Size(600, 300)
        Me.Name = "site"
        Me.ShowIcon = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Site/Surveyor Details"
        Me.Panel2.ResumeLayout(False)
        Me.cms_more.ResumeLayout(False)
        Me.axon_strip.ResumeLayout(False)
        Me.add_cms.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents flp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cms_more As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem26 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator77 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem27 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator78 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem28 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator79 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem29 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents LoadDefaultFieldsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents HiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents YouToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents axon_strip As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents add_cms As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem3 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CopySelectedAndAddToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents DeleteSelectedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ExportAllFieldsAsFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents LoadAllFieldsFromFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents okd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents skd As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImportSelectedFieldsFromFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
