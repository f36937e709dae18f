Partial Public Class mod_table
    Inherits System.Windows.Forms.Form

    'Requerido por el Diseñador de Windows Forms

    Dim tabla(0) As String
    Dim tabla_count As Int16 = 0
    Friend org_control_data As String = ""

    Dim XTEMPLATE_count As Integer = 0
    Dim XTEMPLATE_name(0) As String
    Dim XTEMPLATE_helpID(0) As String
    Dim XTEMPLATE_data(0) As String

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are freed only on an explicit Dispose, never from the finalizer.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs in Finally so the base form still disposes even when components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
