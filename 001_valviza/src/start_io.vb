''' <summary>
''' Start dialog that reports the user's choice through the shared gp_return and gp_return_text
''' values and then closes, so the caller reads those values after the form shuts. Each button
''' writes its own code. The history button fills a popup menu from logii after calling
''' Form1.process_file_history_loigg, and picking a non-blank entry returns code 44 with that
''' entry's text.
''' </summary>
Class start_io

    Friend Function getv2() As String
        Return progvsrrr
    End Function

    Private Sub Button1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button1.Click
        gp_return = 8
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing gp_return, so whatever value it already holds is kept.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button4.Click
        Me.Close()

    End Sub

    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        gp_return = 30 'Button2 Open Demo File

        Me.Close()

    End Sub

    Private Sub start_io_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        vlab.Text = "Version " & getv2()
        If DEV_MODE = True Then
            vlab.Text = "DevMODE  " & vlab.Text
            vlab.BackColor = Color.Red
        End If

    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button3.Click
        gp_return = 10
        Me.Close()

    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button5.Click

        ' Called before logi_count and logii are read.
        Form1.process_file_history_loigg("", 1)

        history_log_cms.Items.Clear()


        If logi_count = 0 Then Exit Sub

        Dim I As Int16

        ' Adds the entries last index first: with logi_count 3 it adds logii(2), logii(1), then
        ' logii(0).
        For I = 1 To logi_count
            history_log_cms.Items.Add(logii(logi_count - I))
        Next

        ' Pads the menu to ten rows, so three entries get seven blank rows.
        If history_log_cms.Items.Count < 10 Then
            For I = 1 To 10 - logi_count
                history_log_cms.Items.Add("")
            Next
        End If

        history_log_cms.Show(Cursor.Position.X - 150, Cursor.Position.Y - 5)


    End Sub

    Private Sub history_log_cms_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles history_log_cms.ItemClicked
        ' Blank padding rows are ignored, and the form stays open.
        If e.ClickedItem.Text <> "" Then
            gp_return = 44
            gp_return_text = e.ClickedItem.Text
            Me.Close()
        End If
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        gp_return = 39 'Import Template from Database
        Me.Close()
    End Sub

    Private Sub history_log_cms_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles history_log_cms.Opening

    End Sub
End Class
