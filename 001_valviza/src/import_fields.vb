' A dialog that lets the user tick entries in sdo_clb and reports the outcome through
' a_mode_return, which the caller reads after the form closes. Button1 accepts only when at least
' one entry is ticked, Button2 cancels, and Button3 and Button4 tick or clear every entry.
Option Strict On
Friend Class import_fields
    ''' <summary>
    ''' Stays -1 by default and on cancel; it becomes 1 only when Button1 closes the form with a
    ''' ticked entry.
    ''' </summary>
    Friend a_mode_return As Int16 = -1
    ''' <summary>
    ''' Only the value 1 is tested; it switches the empty-selection warning to the variables-for-add
    ''' wording.
    ''' </summary>
    Friend modei As Int16 = -1
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim i As Integer
        Dim at_yn As Boolean = False
        ' An empty list skips this loop, so at_yn stays False and the warning is shown.
        For i = 0 To sdo_clb.Items.Count - 1 ' check if any selected
            If sdo_clb.GetItemChecked(i) = True Then
                at_yn = True
            End If
        Next
        If at_yn = False Then
            If modei = 1 Then
                MsgBox("No Variables selected for Add", MsgBoxStyle.Critical, "Aborting")
            Else
                MsgBox("No fields selected for import", MsgBoxStyle.Critical, "Aborting")
            End If
        Else
            ' Set before Close, so the result is ready when the form closes.
            a_mode_return = 1
            Me.Close()
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Resets to -1 even if an earlier accept had set 1.
        a_mode_return = -1
        Me.Close()
    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim i As Integer
        For i = 0 To sdo_clb.Items.Count - 1
            sdo_clb.SetItemChecked(i, True)
        Next
    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        Dim i As Integer
        For i = 0 To sdo_clb.Items.Count - 1
            sdo_clb.SetItemChecked(i, False)
        Next
    End Sub

    Private Sub import_fields_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub rar_cb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rar_cb.CheckedChanged

    End Sub
End Class
