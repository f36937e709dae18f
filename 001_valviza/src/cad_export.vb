' Declares the controls of a Windows Forms dialog, together with a few private state fields and
' the form's lifetime methods. The control fields are held WithEvents, so any method with a
' Handles clause on one of them receives that control's events. The constructor builds the control
' tree through InitializeComponent. Dispose releases the components container and then the base
' form.
Option Explicit On
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class cad_export
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend access lets other code in the same assembly reach these controls directly. With
    ''' WithEvents, assigning a new control to one of these fields moves any Handles-bound handlers
    ''' from the old control to the new one.
    ''' </summary>
    Friend WithEvents li_pana As System.Windows.Forms.Panel
    Friend WithEvents layer_script_only_rb As System.Windows.Forms.RadioButton
    Friend WithEvents layer_script_all_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Button8 As System.Windows.Forms.Button
    Friend WithEvents Button11 As System.Windows.Forms.Button
    Friend WithEvents Button10 As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button7 As System.Windows.Forms.Button
    Friend WithEvents bs_but As System.Windows.Forms.Button
    Friend WithEvents mi_pana As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents smult_tb As System.Windows.Forms.TextBox
    Friend WithEvents smult_cb As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' asfd and sofd are components rather than visible controls, so they appear only when code
    ''' shows them as dialogs.
    ''' </summary>
    Friend WithEvents asfd As System.Windows.Forms.SaveFileDialog
    Friend WithEvents sofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents tabc As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' Although suffixed like labels, these two are TextBoxes, so their contents can be selected
    ''' and copied.
    ''' </summary>
    Friend WithEvents script_path_lab As System.Windows.Forms.TextBox
    Friend WithEvents dxf_path_lab As System.Windows.Forms.TextBox
    Friend WithEvents mepa As System.Windows.Forms.Panel
    Friend WithEvents mtext_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents layer_script_none_rb As System.Windows.Forms.RadioButton
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ild_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents layer_script_sing_rb As System.Windows.Forms.RadioButton
    ''' <summary>
    ''' all_cb is a RadioButton despite its suffix. Radio buttons exclude one another only within
    ''' the same parent container, and that parent is set where the controls are laid out.
    ''' </summary>
    Friend WithEvents all_cb As System.Windows.Forms.RadioButton
    Friend WithEvents screen_rb As System.Windows.Forms.RadioButton
    Friend WithEvents marked_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ei_pana As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents sOutline_cb As System.Windows.Forms.CheckBox
    Friend WithEvents spline_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents photo_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ei2_pana As System.Windows.Forms.Panel
    Friend WithEvents annon_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents dxf_bp_pana As System.Windows.Forms.Panel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents dxf_t1_rb As System.Windows.Forms.RadioButton
    Friend WithEvents dxf_0_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents osnappa_pana As System.Windows.Forms.Panel
    ''' <summary>
    ''' osnap_lab is declared as a Button, not a Label, so it can raise Click events.
    ''' </summary>
    Friend WithEvents osnap_lab As System.Windows.Forms.Button
    Friend WithEvents osnap_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents rpa_cb As System.Windows.Forms.CheckBox
    Friend WithEvents sketch_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Button12 As System.Windows.Forms.Button
    Friend WithEvents rpa_cb_help As System.Windows.Forms.Label
    Friend WithEvents rpa_cb_layer As System.Windows.Forms.Button
    Friend WithEvents none_rb As System.Windows.Forms.RadioButton
    Friend WithEvents Button13 As System.Windows.Forms.Button
    Friend WithEvents mbtext_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel

    ''' <summary>
    ''' A plain Dim in a class body is Private. iga starts True, while min_stat has no initializer
    ''' and so starts False.
    ''' </summary>
    Dim iga As Boolean = True
    Dim min_stat As Boolean
    ''' <summary>
    ''' These four bounds start at 0.0, which is also the default for Double, so the initializers
    ''' only make the starting value explicit.
    ''' </summary>
    Dim x_min As Double = 0.0
    Dim x_max As Double = 0.0
    Dim y_min As Double = 0.0
    Dim y_max As Double = 0.0

    ''' <summary>
    ''' InitializeComponent must run before any control field is read, because each field stays
    ''' Nothing until it is assigned there.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the components container
        ' throws.
        Try
            ' disposing is False when Dispose is called from the finalizer, and managed objects
            ' must not be touched in that case. components can be Nothing when no component was
            ' registered with a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The base call releases the form's window handle and disposes its child controls.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
