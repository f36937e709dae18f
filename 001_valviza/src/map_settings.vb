<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class map_settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets code anywhere in the same assembly reach these controls. Assigning a
    ''' different control to one of these fields detaches any Handles-clause handlers from the old
    ''' control and attaches them to the new one, so the fields must stay WithEvents for those
    ''' handlers to fire.
    ''' </summary>
    Friend WithEvents Label56 As System.Windows.Forms.Label
    Friend WithEvents Label55 As System.Windows.Forms.Label
    Friend WithEvents Label53 As System.Windows.Forms.Label
    Friend WithEvents Label51 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Click handler tied to a button through a Handles clause names the field directly, so
    ''' renaming any of these button fields also means renaming that clause.
    ''' </summary>
    Friend WithEvents L_imp_but As System.Windows.Forms.Button
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents L_exp_but As System.Windows.Forms.Button
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents hname_cb As System.Windows.Forms.ComboBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents d8_cb As System.Windows.Forms.ComboBox
    Friend WithEvents d8_lab As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents layer_desc_tb As System.Windows.Forms.TextBox
    Friend WithEvents Label73 As System.Windows.Forms.Label
    ''' <summary>
    ''' Menu items and separators are ToolStripItems, not Controls. They appear only through a
    ''' ToolStrip's Items collection, never through a form's Controls collection.
    ''' </summary>
    Friend WithEvents RenameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents text3_combo As System.Windows.Forms.ComboBox
    Friend WithEvents Lcan_but As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents sc_col_lab As System.Windows.Forms.Label
    Friend WithEvents sc_cci_lab As System.Windows.Forms.Label
    Friend WithEvents cb_info_lab As System.Windows.Forms.Label
    ''' <summary>
    ''' Combo box text can come from typing as well as from picking, unless DropDownStyle is set to
    ''' DropDownList, so code that reads these boxes should not assume the text matches a list
    ''' entry.
    ''' </summary>
    Friend WithEvents layer_lineweight_cb As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' A Panel is a container: the controls inside it move, hide and get disabled together with the
    ''' panel.
    ''' </summary>
    Friend WithEvents hat_sc_pana As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents Label75 As System.Windows.Forms.Label
    Friend WithEvents Label76 As System.Windows.Forms.Label
    ''' <summary>
    ''' The same "" and culture rules apply to this text before it is treated as a number.
    ''' </summary>
    Friend WithEvents layer_tr_tb As System.Windows.Forms.TextBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    ''' <summary>
    ''' CheckedChanged fires when code sets Checked as well as when the user clicks, so a handler on
    ''' these check boxes also runs while the form is being filled in.
    ''' </summary>
    Friend WithEvents Hudc_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents Hulr_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents layer_linetype_cb As System.Windows.Forms.ComboBox

    ''' <summary>
    ''' Dim at class level makes these fields Private. Integers start at 0 until assigned.
    ''' </summary>
    Dim cas As Integer
#Region "Map_Settings:-framework"

    ''' <summary>
    ''' These three indexes also start at 0, so they point at the first list entry until something
    ''' sets them.
    ''' </summary>
    Dim sym_edit_index As Integer
    ''' <summary>
    ''' Being fields rather than locals, these indexes keep their values between event handlers for
    ''' the life of each form instance.
    ''' </summary>
    Dim col_edit_index As Integer
    Dim edit_index As Integer


#End Region

End Class
