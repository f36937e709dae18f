' Holds the form's state fields with their starting values, builds its controls in the
' constructor, and releases the component container before the base form's cleanup on dispose.
Partial Friend Class axon
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Friend allow_text_with_number_on_exit As Boolean = False
    Dim xyz_edit_live As Boolean = False
    Dim igor As Boolean = False
    Friend preset_text As String = ""
    Friend qpix_status As Boolean = False
    Friend axiom_return_status As Short = -1
    ''' <summary>
    ''' The array starts with one slot while the count starts at zero.
    ''' </summary>
    Friend ret_texti(0 To 0) As String, ret_text_count As Integer = 0

    Dim lock_taba_index As Integer = -1
    Friend new_kode As Short = -1, idf_index As Integer = -1, currline As String = ""
    Friend start_vali As Single = 0.0F, start_valinc As Single = 0.0F
    ''' <summary>
    ''' Declares 24 label slots (0 to 23), each Nothing until assigned.
    ''' </summary>
    Dim qpik_lab(0 To 23) As Label

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Being in Finally, the base Dispose runs even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
