''' <summary>
''' Lets the user pick where photographs are stored: one of five options (database folder, work
''' space, custom browsed folder, Documents, Pictures), combined with a subfolder name typed in
''' fname_tb. update_pathy refreshes the option captions and derives temp_path and the location code
''' tippo from the checked option, and every option, text and browse event calls it. The OK handler
''' recomputes once more, creates the folder if it is missing, then saves the name and sets ret_stat
''' before closing.
''' </summary>
Friend Class photo_path_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Becomes True only when the OK path completes; any early exit or other close leaves it False.
    ''' </summary>
    Friend ret_stat As Boolean = False
    Friend temp_path As String = ""
    ''' <summary>
    ''' Set by update_pathy: 1 database, 2 work space, 3 custom, 4 Documents, 5 Pictures, -1 no
    ''' usable location.
    ''' </summary>
    Friend tippo As Short = -1
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        ' Recompute so temp_path and tippo match the current controls, not an earlier state.
        update_pathy()
        ' Custom with no existing browsed folder leaves tippo at -1, so nothing is created or
        ' saved.
        If tippo < 0 Then Exit Sub
        If temp_path = "" Then Exit Sub
        Try
            ' The database subfolder is created only if the database's own folder still exists;
            ' otherwise the form stays open unsaved.
            If tippo = 1 Then
                If Not IO.Directory.Exists(temp_path) Then
                    tp = IO.Path.GetDirectoryName(database_LIVE_Npath)
                    If Not IO.Directory.Exists(tp) Then
                        Exit Sub
                    End If
                    IO.Directory.CreateDirectory(temp_path)
                End If
            End If
            ' CreateDirectory also builds missing parents such as Brarevia_photographs.
            If tippo = 4 Or tippo = 5 Or tippo = 2 Or tippo = 3 Then
                If Not IO.Directory.Exists(temp_path) Then
                    IO.Directory.CreateDirectory(temp_path)
                End If
            End If
        Catch ex As Exception
            ' Any folder failure keeps the form open with ret_stat still False.
            MsgBox("Folder Error")
            Exit Sub
        End Try
        ' The typed name is saved even for custom, where it is hidden and not used in the path.
        photo_folder_user = fname_tb.Text
        ret_stat = True
        Me.Close()

    End Sub

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' Closing here leaves ret_stat False, so the choice counts as cancelled.
        Me.Close()
    End Sub


    Private Sub update_pathy()
        fname_hlp.Visible = True
        fname_lab.Visible = True
        fname_tb.Visible = True
        tp2 = fname_tb.Text
        tippo = -1
        ' With no live database path the database option is disabled and relabelled.
        If database_LIVE_Npath = "" Then
            db_rb.Enabled = False
            db_rb.Text = "Database folder unavailable"
        Else
            ' The caption shows only the parent folder's name: for C:\data\main.db and name pics
            ' it reads data\pics, while the path below becomes C:\data\pics.
            tp = IO.Path.GetDirectoryName(database_LIVE_Npath)
            tp = IO.Path.GetFileName(tp)
            db_rb.Text = "Database folder:  " & tp & IO.Path.DirectorySeparatorChar & tp2
        End If
        ' Cleared so the preview is empty if no option sets it.
        tp = ""
        ax_rb.Text = "Brarevia_work_space\Brarevia_photographs" & IO.Path.DirectorySeparatorChar & tp2
        doc_rb.Text = "Documents\Brarevia_photographs\" & tp2
        pic_rb.Text = "MyPictures\Brarevia_photographs\" & tp2

        If db_rb.Checked Then
            tp = IO.Path.GetDirectoryName(database_LIVE_Npath) & (IO.Path.DirectorySeparatorChar) & fname_tb.Text
            temp_path = tp
            tippo = 1
        End If
        If ax_rb.Checked Then
            tp = system_work_path & (IO.Path.DirectorySeparatorChar) & "Brarevia_photographs" & IO.Path.DirectorySeparatorChar & tp2
            temp_path = tp
            tippo = 2
        End If
        ' Custom uses the browsed folder exactly, so the name field is hidden; a folder that no
        ' longer exists is forgotten and the preview asks the user to browse.
        If cu_rb.Checked Then
            fname_hlp.Visible = False
            fname_lab.Visible = False
            fname_tb.Visible = False
            If Not IO.Directory.Exists(custom_photo_pathhh) Then custom_photo_pathhh = ""
            If custom_photo_pathhh = "" Then
                tp = "Select Browse to Set"
            Else
                tp = custom_photo_pathhh
                temp_path = tp
                tippo = 3
            End If
        End If
        If doc_rb.Checked Then
            tp = Environment.GetFolderPath(Environment.SpecialFolder.MyDocuments) & (IO.Path.DirectorySeparatorChar) & "Brarevia_photographs" & IO.Path.DirectorySeparatorChar & tp2
            temp_path = tp
            tippo = 4
        End If
        If pic_rb.Checked Then
            tp = Environment.GetFolderPath(Environment.SpecialFolder.MyPictures) & (IO.Path.DirectorySeparatorChar) & "Brarevia_photographs" & IO.Path.DirectorySeparatorChar & tp2
            temp_path = tp
            tippo = 5
        End If
        pathy.Text = elipsiate(tp, 95)
    End Sub

    Private Sub photo_path_form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Seed the name field from the stored setting before the first preview.
        fname_tb.Text = photo_folder_user
        update_pathy()
    End Sub


    Private Sub Button3_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        ' Checking custom first fires its CheckedChanged handler, so the form switches to custom
        ' even if the dialog is cancelled.
        cu_rb.Checked = True
        Form1.fbd.RootFolder = Environment.SpecialFolder.MyComputer
        Form1.fbd.Description = "Set Database Photograph Folder."
        Form1.fbd.SelectedPath = custom_photo_pathhh
        Form1.fbd.ShowNewFolderButton = True
        ' Cancel keeps the previous custom folder.
        If Form1.fbd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Exit Sub
        custom_photo_pathhh = Form1.fbd.SelectedPath
        update_pathy()

    End Sub

    ''' <summary>
    ''' Each option change and each keystroke in the name field refreshes captions and the target
    ''' path.
    ''' </summary>
    Private Sub db_rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles db_rb.CheckedChanged
        update_pathy()
    End Sub
    Private Sub doc_rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles doc_rb.CheckedChanged
        update_pathy()
    End Sub
    Private Sub pic_rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pic_rb.CheckedChanged
        update_pathy()
    End Sub
    Private Sub ax_rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ax_rb.CheckedChanged
        update_pathy()
    End Sub
    Private Sub cu_rb_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cu_rb.CheckedChanged
        update_pathy()
    End Sub
    Private Sub fname_tb_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fname_tb.TextChanged
        update_pathy()
    End Sub
    Private Sub Label8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label8.Click
        helpme("photo_path")
    End Sub
    Private Sub fname_hlp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fname_hlp.Click
        helpme("photo_folder_name")
    End Sub
    Private Sub Label5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Label5.Click
        helpme("photo_folder_loc")
    End Sub
End Class
