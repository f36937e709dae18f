' Dialog that shows one of two folder prompts, picked by choice_control, and reports which radio
' button the user chose through ret_statt. Callers set choice_control, foldi and kounti before
' loading, then read ret_statt: 1 top, 2 middle, 3 bottom.
Imports System.Windows.Forms

Class choice_form
    Inherits System.Windows.Forms.Form
    Friend choice_control As Short = 0
    ''' <summary>
    ''' Stays -1 until Button1 closes the form with an option checked.
    ''' </summary>
    Friend ret_statt As Short = -1
    Friend kounti As Integer = 0
    Friend foldi As String = ""

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ret_statt = -1
        If bot_rb.Checked Then ret_statt = 3
        If top_rb.Checked Then ret_statt = 1
        If mid_rb.Checked Then ret_statt = 2

        ' With nothing checked the form stays open.
        If (ret_statt < 0) Then Exit Sub

        Me.Close()
    End Sub

    Private Sub photo_choice_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If choice_control = 0 Then
            tit_lab.Text = "You Have selected folder: " & nl & foldi & nl & nl &
                kounti & " Image Files already Exist in this Folder."
            top_rb.Text = "ADD the Existing Folder Images"
            mid_rb.Text = "Do NOT add Existing Images but Retain in Folder"
            bot_rb.Text = "Erase the Existing Images from Folder"
        End If

        If choice_control = 1 Then
            tit_lab.Text = "The Photo folder: " & nl & foldi & nl & nl &
                "does not exist."
            ' Only two options apply here, so the bottom button is hidden.
            bot_rb.Visible = False
            top_rb.Text = "Browse for correct Folder..."
            mid_rb.Text = "Exit Photographs"
            bot_rb.Text = ""
        End If

        ' Clearing every button makes the user pick before Button1 closes the form.
        bot_rb.Checked = False : top_rb.Checked = False : mid_rb.Checked = False
    End Sub

End Class
