<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class import_fields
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(import_fields))
        Me.sdo_clb = New System.Windows.Forms.CheckedListBox()
        Me.share_pana = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.rar_cb = New System.Windows.Forms.CheckBox()
        Me.inf_lab = New System.Windows.Forms.Label()
        Me.tit_lab = New System.Windows.Forms.Label()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.share_pana.SuspendLayout()
        Me.SuspendLayout()
        '
        'sdo_clb
        '
        Me.sdo_clb.CheckOnClick = True
        Me.sdo_clb.Dock = System.Windows.Forms.DockStyle.Left
        Me.sdo_clb.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sdo_clb.FormattingEnabled = True
        Me.sdo_clb.Location = New System.Drawing.Point(0, 0)
        Me.sdo_clb.Name = "sdo_clb"
        Me.sdo_clb.Size = New System.Drawing.Size(358, 433)
        Me.sdo_clb.TabIndex = 22
        '
        'share_pana
        '
        Me.share_pana.BackColor = System.Drawing.Color.White
        Me.share_pana.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.share_pana.Controls.Add(Me.Label1)
        Me.share_pana.Controls.Add(Me.rar_cb)
        Me.share_pana.Controls.Add(Me.inf_lab)
        Me.share_pana.Location = New System.Drawing.Point(368, 34)
        Me.share_pana.Name = "share_pana"
        Me.share_pana.Size = New System.Drawing.Size(302, 321)
        Me.share_pana.TabIndex = 27
        Me.share_pana.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(3, 227)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(294, 92)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "$  Variables Exist." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "The Imported field system names '$' con" &
    "tain variables. If these DO NOT exist in the current file they will also be impo" &
    "rted."
        '
        'rar_cb
        '
        Me.rar_cb.BackColor = System.Drawing.Color.White
        Me.rar_cb.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rar_cb.Location = New System.Drawing.Point(3, 158)
        Me.rar_cb.Name = "rar_cb"
        Me.rar_cb.Size = New System.Drawing.Size(278, 44)
        Me.rar_cb.TabIndex = 25
        Me.rar_cb.Text = "Overwrite the existing fields which have the same system name."
        Me.rar_cb.UseVisualStyleBackColor = False
        '
        'inf_lab
        '
        Me.inf_lab.BackColor = System.Drawing.Color.Transparent
        Me.inf_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.inf_lab.ForeColor = System.Drawing.Color.Black
        Me.inf_lab.Location = New System.Drawing.Point(3, 0)
        Me.inf_lab.Name = "inf_lab"
        Me.inf_lab.Size = New System.Drawing.Size(294, 152)
        Me.inf_lab.TabIndex = 27
        Me.inf_lab.Text = resources.GetString("inf_lab.Text")
        '
        'tit_lab
        '
        Me.tit_lab.BackColor = System.Drawing.Color.Transparent
        Me.tit_lab.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tit_lab.ForeColor = System.Drawing.Color.DarkGreen
        Me.tit_lab.Location = New System.Drawing.Point(364, 0)
        Me.tit_lab.Name = "tit_lab"
        Me.tit_lab.Size = New System.Drawing.Size(306, 29)
        Me.tit_lab.TabIndex = 26
        Me.tit_lab.Text = "Select the Fields required for Import."
        Me.tit_lab.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Location = New System.Drawing.Point(545, 361)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(77, 25)
        Me.Button4.TabIndex = 24
        Me.Button4.Text = "Clear All"
        Me.Button4.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button3.Location = New System.Drawing.Point(405, 361)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(77, 25)
        Me.Button3.TabIndex = 23
        Me.Button3.Text = "Select All"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Location = New System.Drawing.Point(545, 392)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(134, 36)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "OK"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Location = New System.Drawing.Point(368, 392)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(114, 36)
        Me.Button2.TabIndex = 7
        Me.Button2.Text = "Cancel"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'import_fields
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(682, 433)
        Me.ControlBox = False
        Me.Controls.Add(Me.share_pana)
        Me.Controls.Add(Me.sdo_clb)
        Me.Controls.Add(Me.tit_lab)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "import_fields"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Field Selection Window"
        Me.share_pana.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents sdo_clb As System.Windows.Forms.CheckedListBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents tit_lab As System.Windows.Forms.Label
    Friend WithEvents rar_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents share_pana As System.Windows.Forms.Panel
    Friend WithEvents inf_lab As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
