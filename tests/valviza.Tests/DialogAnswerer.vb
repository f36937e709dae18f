Imports System.Windows.Forms

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Test helper: while it lives, a timer on the test thread answers every modal form that opens
''' (message boxes and the program's dialogs). The answer function gets the form and its text
''' (for a message box, the message) and does what a user would, for example clicking a button;
''' when it returns False the form is closed with DialogResult.OK.
''' </summary>
Friend NotInheritable Class DialogAnswerer
    Implements IDisposable

    Private ReadOnly tmr As New Timer With {.Interval = 40}
    Private ReadOnly answer As Func(Of Form, String, Boolean)
    Private ReadOnly answered As New HashSet(Of Form)
    Friend ReadOnly Seen As New List(Of String)

    Friend Sub New(Optional answer As Func(Of Form, String, Boolean) = Nothing)
        Me.answer = answer
        AddHandler tmr.Tick, AddressOf tick
        tmr.Start()
    End Sub

    Friend Shared Function TextOf(f As Form) As String
        Dim fi = f.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If fi IsNot Nothing Then Return CStr(fi.GetValue(f))
        Return f.Text
    End Function

    Private Sub tick(sender As Object, e As EventArgs)
        ' A form that has closed may be shown again (the program reuses some dialogs).
        answered.RemoveWhere(Function(x) x.IsDisposed OrElse Not x.Visible)
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            If f.Modal AndAlso f.Visible AndAlso Not answered.Contains(f) Then
                answered.Add(f)
                Dim txt = TextOf(f)
                Seen.Add(f.GetType().Name & ": " & f.Text & ": " & txt)
                ' Answered after this tick returns, so a box the answer opens is answered too.
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    If f.IsDisposed OrElse Not f.Visible Then Return
                                                    If answer Is Nothing OrElse Not answer(f, txt) Then f.DialogResult = DialogResult.OK
                                                End Sub))
                Exit For
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        tmr.Stop()
        tmr.Dispose()
    End Sub
End Class
