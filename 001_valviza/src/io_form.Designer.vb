<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class io_form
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
        Me.io_tab = New System.Windows.Forms.TabControl()
        Me.db_tp = New System.Windows.Forms.TabPage()
        Me.db_flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.tp_tp = New System.Windows.Forms.TabPage()
        Me.tp_flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.map_tp = New System.Windows.Forms.TabPage()
        Me.map_flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.ie_tp = New System.Windows.Forms.TabPage()
        Me.ie_flp = New System.Windows.Forms.FlowLayoutPanel()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button5 = New System.Windows.Forms.Button()
        Me.Button6 = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button8 = New System.Windows.Forms.Button()
        Me.Button9 = New System.Windows.Forms.Button()
        Me.Button10 = New System.Windows.Forms.Button()
        Me.Button11 = New System.Windows.Forms.Button()
        Me.Button12 = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.Button16 = New System.Windows.Forms.Button()
        Me.Button17 = New System.Windows.Forms.Button()
        Me.Button18 = New System.Windows.Forms.Button()
        Me.Button19 = New System.Windows.Forms.Button()
        Me.Button20 = New System.Windows.Forms.Button()
        Me.Button21 = New System.Windows.Forms.Button()
        Me.Button22 = New System.Windows.Forms.Button()
        Me.Button23 = New System.Windows.Forms.Button()
        Me.Button24 = New System.Windows.Forms.Button()
        Me.Button25 = New System.Windows.Forms.Button()
        Me.Button26 = New System.Windows.Forms.Button()
        Me.Button27 = New System.Windows.Forms.Button()
        Me.Button28 = New System.Windows.Forms.Button()
        Me.Button29 = New System.Windows.Forms.Button()
        Me.Button30 = New System.Windows.Forms.Button()
        Me.Button31 = New System.Windows.Forms.Button()
        Me.hist_lab = New System.Windows.Forms.Label()
        Me.hist_lb = New System.Windows.Forms.ListBox()
        Me.close_but = New System.Windows.Forms.Button()
        Me.io_tab.SuspendLayout()
        Me.db_tp.SuspendLayout()
        Me.db_flp.SuspendLayout()
        Me.tp_tp.SuspendLayout()
        Me.tp_flp.SuspendLayout()
        Me.map_tp.SuspendLayout()
        Me.map_flp.SuspendLayout()
        Me.ie_tp.SuspendLayout()
        Me.ie_flp.SuspendLayout()
        Me.SuspendLayout()
        '
        'io_tab
        '
        Me.io_tab.Controls.Add(Me.db_tp)
        Me.io_tab.Controls.Add(Me.tp_tp)
        Me.io_tab.Controls.Add(Me.map_tp)
        Me.io_tab.Controls.Add(Me.ie_tp)
        Me.io_tab.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.io_tab.Location = New System.Drawing.Point(6, 6)
        Me.io_tab.Name = "io_tab"
        Me.io_tab.SelectedIndex = 0
        Me.io_tab.Size = New System.Drawing.Size(712, 360)
        Me.io_tab.TabIndex = 0
        '
        'db_tp
        '
        Me.db_tp.Controls.Add(Me.db_flp)
        Me.db_tp.Name = "db_tp"
        Me.db_tp.Text = "Database"
        Me.db_tp.UseVisualStyleBackColor = True
        '
        'db_flp
        '
        Me.db_flp.Controls.Add(Me.Button1)
        Me.db_flp.Controls.Add(Me.Button2)
        Me.db_flp.Controls.Add(Me.Button3)
        Me.db_flp.Controls.Add(Me.Button4)
        Me.db_flp.Controls.Add(Me.Button5)
        Me.db_flp.Controls.Add(Me.Button6)
        Me.db_flp.Controls.Add(Me.Button7)
        Me.db_flp.Controls.Add(Me.Button8)
        Me.db_flp.Controls.Add(Me.Button9)
        Me.db_flp.Controls.Add(Me.Button10)
        Me.db_flp.Controls.Add(Me.Button11)
        Me.db_flp.Controls.Add(Me.Button12)
        Me.db_flp.Controls.Add(Me.hist_lab)
        Me.db_flp.Controls.Add(Me.hist_lb)
        Me.db_flp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.db_flp.Name = "db_flp"
        Me.db_flp.Padding = New System.Windows.Forms.Padding(6)
        Me.db_flp.TabIndex = 0
        '
        'Button1
        '
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(220, 44)
        Me.Button1.TabIndex = 0
        Me.Button1.Tag = "8"
        Me.Button1.Text = "Open Database"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Button2
        '
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(220, 44)
        Me.Button2.TabIndex = 1
        Me.Button2.Tag = "38"
        Me.Button2.Text = "Open into Current Template"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(220, 44)
        Me.Button3.TabIndex = 2
        Me.Button3.Tag = "108"
        Me.Button3.Text = "Open without Map"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button4
        '
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(220, 44)
        Me.Button4.TabIndex = 3
        Me.Button4.Tag = "77"
        Me.Button4.Text = "Merge Records from Database"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button5
        '
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(220, 44)
        Me.Button5.TabIndex = 4
        Me.Button5.Tag = "9"
        Me.Button5.Text = "Save Database"
        Me.Button5.UseVisualStyleBackColor = True
        '
        'Button6
        '
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(220, 44)
        Me.Button6.TabIndex = 5
        Me.Button6.Tag = "91"
        Me.Button6.Text = "Purge Unused Entries"
        Me.Button6.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(220, 44)
        Me.Button7.TabIndex = 6
        Me.Button7.Tag = "7"
        Me.Button7.Text = "New Database (keep Template)"
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button8
        '
        Me.Button8.Name = "Button8"
        Me.Button8.Size = New System.Drawing.Size(220, 44)
        Me.Button8.TabIndex = 7
        Me.Button8.Tag = "707"
        Me.Button8.Text = "Reset All (Data, Template, Map)"
        Me.Button8.UseVisualStyleBackColor = True
        '
        'Button9
        '
        Me.Button9.Name = "Button9"
        Me.Button9.Size = New System.Drawing.Size(220, 44)
        Me.Button9.TabIndex = 8
        Me.Button9.Tag = "30"
        Me.Button9.Text = "Open Demonstration File"
        Me.Button9.UseVisualStyleBackColor = True
        '
        'Button10
        '
        Me.Button10.Name = "Button10"
        Me.Button10.Size = New System.Drawing.Size(220, 44)
        Me.Button10.TabIndex = 9
        Me.Button10.Tag = "40"
        Me.Button10.Text = "Open Auto-Backup 1"
        Me.Button10.UseVisualStyleBackColor = True
        '
        'Button11
        '
        Me.Button11.Name = "Button11"
        Me.Button11.Size = New System.Drawing.Size(220, 44)
        Me.Button11.TabIndex = 10
        Me.Button11.Tag = "41"
        Me.Button11.Text = "Open Auto-Backup 2"
        Me.Button11.UseVisualStyleBackColor = True
        '
        'Button12
        '
        Me.Button12.Name = "Button12"
        Me.Button12.Size = New System.Drawing.Size(220, 44)
        Me.Button12.TabIndex = 11
        Me.Button12.Tag = "42"
        Me.Button12.Text = "Open Auto-Backup 3"
        Me.Button12.UseVisualStyleBackColor = True
        '
        'hist_lab
        '
        Me.hist_lab.Name = "hist_lab"
        Me.hist_lab.Size = New System.Drawing.Size(680, 22)
        Me.hist_lab.TabIndex = 12
        Me.hist_lab.Text = "Recent Files (click to open)"
        '
        'hist_lb
        '
        Me.hist_lb.Name = "hist_lb"
        Me.hist_lb.Size = New System.Drawing.Size(680, 84)
        Me.hist_lb.TabIndex = 13
        '
        'tp_tp
        '
        Me.tp_tp.Controls.Add(Me.tp_flp)
        Me.tp_tp.Name = "tp_tp"
        Me.tp_tp.Text = "Template"
        Me.tp_tp.UseVisualStyleBackColor = True
        '
        'tp_flp
        '
        Me.tp_flp.Controls.Add(Me.Button13)
        Me.tp_flp.Controls.Add(Me.Button14)
        Me.tp_flp.Controls.Add(Me.Button15)
        Me.tp_flp.Controls.Add(Me.Button16)
        Me.tp_flp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tp_flp.Name = "tp_flp"
        Me.tp_flp.Padding = New System.Windows.Forms.Padding(6)
        Me.tp_flp.TabIndex = 0
        '
        'Button13
        '
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(220, 44)
        Me.Button13.TabIndex = 0
        Me.Button13.Tag = "23"
        Me.Button13.Text = "New Template"
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(220, 44)
        Me.Button14.TabIndex = 1
        Me.Button14.Tag = "10"
        Me.Button14.Text = "Open Template"
        Me.Button14.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(220, 44)
        Me.Button15.TabIndex = 2
        Me.Button15.Tag = "11"
        Me.Button15.Text = "Save Template"
        Me.Button15.UseVisualStyleBackColor = True
        '
        'Button16
        '
        Me.Button16.Name = "Button16"
        Me.Button16.Size = New System.Drawing.Size(220, 44)
        Me.Button16.TabIndex = 3
        Me.Button16.Tag = "39"
        Me.Button16.Text = "Extract Template from Database"
        Me.Button16.UseVisualStyleBackColor = True
        '
        'map_tp
        '
        Me.map_tp.Controls.Add(Me.map_flp)
        Me.map_tp.Name = "map_tp"
        Me.map_tp.Text = "Map / Images"
        Me.map_tp.UseVisualStyleBackColor = True
        '
        'map_flp
        '
        Me.map_flp.Controls.Add(Me.Button17)
        Me.map_flp.Controls.Add(Me.Button18)
        Me.map_flp.Controls.Add(Me.Button19)
        Me.map_flp.Controls.Add(Me.Button20)
        Me.map_flp.Controls.Add(Me.Button21)
        Me.map_flp.Controls.Add(Me.Button22)
        Me.map_flp.Controls.Add(Me.Button23)
        Me.map_flp.Controls.Add(Me.Button24)
        Me.map_flp.Controls.Add(Me.Button25)
        Me.map_flp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.map_flp.Name = "map_flp"
        Me.map_flp.Padding = New System.Windows.Forms.Padding(6)
        Me.map_flp.TabIndex = 0
        '
        'Button17
        '
        Me.Button17.Name = "Button17"
        Me.Button17.Size = New System.Drawing.Size(220, 44)
        Me.Button17.TabIndex = 0
        Me.Button17.Tag = "115"
        Me.Button17.Text = "Load System Map"
        Me.Button17.UseVisualStyleBackColor = True
        '
        'Button18
        '
        Me.Button18.Name = "Button18"
        Me.Button18.Size = New System.Drawing.Size(220, 44)
        Me.Button18.TabIndex = 1
        Me.Button18.Tag = "116"
        Me.Button18.Text = "Save System Map"
        Me.Button18.UseVisualStyleBackColor = True
        '
        'Button19
        '
        Me.Button19.Name = "Button19"
        Me.Button19.Size = New System.Drawing.Size(220, 44)
        Me.Button19.TabIndex = 2
        Me.Button19.Tag = "117"
        Me.Button19.Text = "Unload System Map"
        Me.Button19.UseVisualStyleBackColor = True
        '
        'Button20
        '
        Me.Button20.Name = "Button20"
        Me.Button20.Size = New System.Drawing.Size(220, 44)
        Me.Button20.TabIndex = 3
        Me.Button20.Tag = "2011"
        Me.Button20.Text = "Open DXF Map File"
        Me.Button20.UseVisualStyleBackColor = True
        '
        'Button21
        '
        Me.Button21.Name = "Button21"
        Me.Button21.Size = New System.Drawing.Size(220, 44)
        Me.Button21.TabIndex = 4
        Me.Button21.Tag = "2012"
        Me.Button21.Text = "Open SHP Map File"
        Me.Button21.UseVisualStyleBackColor = True
        '
        'Button22
        '
        Me.Button22.Name = "Button22"
        Me.Button22.Size = New System.Drawing.Size(220, 44)
        Me.Button22.TabIndex = 5
        Me.Button22.Tag = "2771"
        Me.Button22.Text = "Import LiDAR"
        Me.Button22.UseVisualStyleBackColor = True
        '
        'Button23
        '
        Me.Button23.Name = "Button23"
        Me.Button23.Size = New System.Drawing.Size(220, 44)
        Me.Button23.TabIndex = 6
        Me.Button23.Tag = "2001"
        Me.Button23.Text = "Image from File"
        Me.Button23.UseVisualStyleBackColor = True
        '
        'Button24
        '
        Me.Button24.Name = "Button24"
        Me.Button24.Size = New System.Drawing.Size(220, 44)
        Me.Button24.TabIndex = 7
        Me.Button24.Tag = "2009"
        Me.Button24.Text = "Image from Clipboard"
        Me.Button24.UseVisualStyleBackColor = True
        '
        'Button25
        '
        Me.Button25.Name = "Button25"
        Me.Button25.Size = New System.Drawing.Size(220, 44)
        Me.Button25.TabIndex = 8
        Me.Button25.Tag = "2002"
        Me.Button25.Text = "Unload All Images"
        Me.Button25.UseVisualStyleBackColor = True
        '
        'ie_tp
        '
        Me.ie_tp.Controls.Add(Me.ie_flp)
        Me.ie_tp.Name = "ie_tp"
        Me.ie_tp.Text = "Import / Export"
        Me.ie_tp.UseVisualStyleBackColor = True
        '
        'ie_flp
        '
        Me.ie_flp.Controls.Add(Me.Button26)
        Me.ie_flp.Controls.Add(Me.Button27)
        Me.ie_flp.Controls.Add(Me.Button28)
        Me.ie_flp.Controls.Add(Me.Button29)
        Me.ie_flp.Controls.Add(Me.Button30)
        Me.ie_flp.Controls.Add(Me.Button31)
        Me.ie_flp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ie_flp.Name = "ie_flp"
        Me.ie_flp.Padding = New System.Windows.Forms.Padding(6)
        Me.ie_flp.TabIndex = 0
        '
        'Button26
        '
        Me.Button26.Name = "Button26"
        Me.Button26.Size = New System.Drawing.Size(220, 44)
        Me.Button26.TabIndex = 0
        Me.Button26.Tag = "4"
        Me.Button26.Text = "Import .axc Survey File"
        Me.Button26.UseVisualStyleBackColor = True
        '
        'Button27
        '
        Me.Button27.Name = "Button27"
        Me.Button27.Size = New System.Drawing.Size(220, 44)
        Me.Button27.TabIndex = 1
        Me.Button27.Tag = "5"
        Me.Button27.Text = "Import Text"
        Me.Button27.UseVisualStyleBackColor = True
        '
        'Button28
        '
        Me.Button28.Name = "Button28"
        Me.Button28.Size = New System.Drawing.Size(220, 44)
        Me.Button28.TabIndex = 2
        Me.Button28.Tag = "97"
        Me.Button28.Text = "Export Text"
        Me.Button28.UseVisualStyleBackColor = True
        '
        'Button29
        '
        Me.Button29.Name = "Button29"
        Me.Button29.Size = New System.Drawing.Size(220, 44)
        Me.Button29.TabIndex = 3
        Me.Button29.Tag = "123"
        Me.Button29.Text = "Export Text Summary"
        Me.Button29.UseVisualStyleBackColor = True
        '
        'Button30
        '
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(220, 44)
        Me.Button30.TabIndex = 4
        Me.Button30.Tag = "4004"
        Me.Button30.Text = "Export Table"
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button31
        '
        Me.Button31.Name = "Button31"
        Me.Button31.Size = New System.Drawing.Size(220, 44)
        Me.Button31.TabIndex = 5
        Me.Button31.Tag = "2003"
        Me.Button31.Text = "Export to CAD"
        Me.Button31.UseVisualStyleBackColor = True
        '
        'close_but
        '
        Me.close_but.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.close_but.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.close_but.Location = New System.Drawing.Point(598, 372)
        Me.close_but.Name = "close_but"
        Me.close_but.Size = New System.Drawing.Size(120, 36)
        Me.close_but.TabIndex = 1
        Me.close_but.Text = "Close"
        Me.close_but.UseVisualStyleBackColor = True
        '
        'io_form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.close_but
        Me.ClientSize = New System.Drawing.Size(724, 414)
        Me.Controls.Add(Me.close_but)
        Me.Controls.Add(Me.io_tab)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "io_form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "I/O"
        Me.ie_flp.ResumeLayout(False)
        Me.ie_tp.ResumeLayout(False)
        Me.map_flp.ResumeLayout(False)
        Me.map_tp.ResumeLayout(False)
        Me.tp_flp.ResumeLayout(False)
        Me.tp_tp.ResumeLayout(False)
        Me.db_flp.ResumeLayout(False)
        Me.db_tp.ResumeLayout(False)
        Me.io_tab.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents io_tab As System.Windows.Forms.TabControl
    Friend WithEvents db_tp As System.Windows.Forms.TabPage
    Friend WithEvents db_flp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents tp_tp As System.Windows.Forms.TabPage
    Friend WithEvents tp_flp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents map_tp As System.Windows.Forms.TabPage
    Friend WithEvents map_flp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ie_tp As System.Windows.Forms.TabPage
    Friend WithEvents ie_flp As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents Button14 As System.Windows.Forms.Button
    Friend WithEvents Button15 As System.Windows.Forms.Button
    Friend WithEvents Button16 As System.Windows.Forms.Button
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Button18 As System.Windows.Forms.Button
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents Button23 As System.Windows.Forms.Button
    Friend WithEvents Button24 As System.Windows.Forms.Button
    Friend WithEvents Button25 As System.Windows.Forms.Button
    Friend WithEvents Button26 As System.Windows.Forms.Button
    Friend WithEvents Button27 As System.Windows.Forms.Button
    Friend WithEvents Button28 As System.Windows.Forms.Button
    Friend WithEvents Button29 As System.Windows.Forms.Button
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Button31 As System.Windows.Forms.Button
    Friend WithEvents hist_lab As System.Windows.Forms.Label
    Friend WithEvents hist_lb As System.Windows.Forms.ListBox
    Friend WithEvents close_but As System.Windows.Forms.Button
End Class
