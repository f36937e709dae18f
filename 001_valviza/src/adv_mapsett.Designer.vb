<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class adv_mapsett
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
        Me.err_cb = New System.Windows.Forms.CheckBox()
        Me.txb_cb = New System.Windows.Forms.CheckBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'err_cb
        '
        Me.err_cb.Location = New System.Drawing.Point(20, 20)
        Me.err_cb.Size = New System.Drawing.Size(300, 24)
        Me.err_cb.TabIndex = 0
        Me.err_cb.Text = "Hide Map Drawing Error Markers"
        Me.err_cb.UseVisualStyleBackColor = True
        Me.err_cb.Name = "err_cb"
        '
        'txb_cb
        '
        Me.txb_cb.Location = New System.Drawing.Point(20, 54)
        Me.txb_cb.Size = New System.Drawing.Size(300, 24)
        Me.txb_cb.TabIndex = 1
        Me.txb_cb.Text = "Hide Map Text Background"
        Me.txb_cb.UseVisualStyleBackColor = True
        Me.txb_cb.Name = "txb_cb"
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(240, 92)
        Me.Button1.Size = New System.Drawing.Size(80, 30)
        Me.Button1.TabIndex = 2
        Me.Button1.Text = "Close"
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button1.Name = "Button1"
        '
        'adv_mapsett
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(340, 136)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.txb_cb)
        Me.Controls.Add(Me.err_cb)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "adv_mapsett"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Map Settings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents err_cb As System.Windows.Forms.CheckBox
    Friend WithEvents txb_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Button1 As System.Windows.Forms.Button
End Class
