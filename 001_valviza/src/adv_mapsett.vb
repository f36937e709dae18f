''' <summary>
''' The map display settings that no other screen sets: error markers on the map and the
''' background behind map text. They are saved with the preferences after the map dialog closes.
''' </summary>
Friend Class adv_mapsett
    Private Sub adv_mapsett_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        err_cb.Checked = hide_MAPerror
        txb_cb.Checked = hide_textbackg
    End Sub

    Private Sub adv_mapsett_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        hide_MAPerror = err_cb.Checked
        hide_textbackg = txb_cb.Checked
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()
    End Sub
End Class
