' Keeps the form's editing state in fields that start at -1, False or empty text, builds the form
' in the constructor, and frees the designer's components container on dispose.
Imports System.ComponentModel
Partial Class map_settings
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim true_funct_index As Integer = -1
    Dim just_added As Boolean = False
    Dim item_chk_ig As Boolean = False
    Dim ig_funct_cb As Boolean = False
    Dim ig_mtab As Boolean = False
    Dim edit_functmode As Boolean = False

    Dim edit_laymode_index As Integer = -1

    Dim sym_edit_functmode As Boolean = False
    Dim col_edit_functmode As Boolean = False
    Dim gen_edit_functmode As Boolean = False

    Dim ig_update_setz As Boolean = False


    Dim dr_rule_hold As String = ""
    Dim dc_rule_holdd As String = ""
    Dim os_rule_hold As String = ""
    Dim is_rule_hold As String = ""
    Dim osc_rule_hold As String = ""
    Dim isc_rule_hold As String = ""


    Dim dlayer_rule_holddd As String = ""
    Dim Hlayer_rule_holdd As String = ""
    Dim Hc_rule_hold As String = ""

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' Components are freed only on an explicit Dispose call (disposing True) and only when
            ' the container exists.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
