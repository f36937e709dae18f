' Saves the database to a chosen .axd file, starts a new empty database, turns finished circle and
' box sketches into geometry entries, steps between records, and lays out the header buttons on
' resize. save_database checks the unlock state, fills the save dialog from the live path and
' writes the file. If the map or images sit in another folder, it can then copy them next to the
' database, repoint their paths and save again. The sketch routines each add one entry at
' geometry_countt, make it current, mark the database changed and redraw. The layout routine uses
' doing_resizee to block re-entry and places buttons along the edge that header_stat picks.
Imports System.IO
Imports System.Math
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Returns "" when the unlock check fails, the dialog is cancelled or the first write fails.
    ''' Otherwise it returns the full saved path. save_mess_counterr is reset before any early
    ''' return.
    ''' </summary>
    Private Function save_database() As String
        save_mess_counterr = -1
        If chk_unloked() = False Then Return ""

        sfd.Title = "Save Database File"
        sfd.FileName = ""
        ' This runs before default_database_pathh is read as the fallback folder for the dialog.
        check_database_folder()
        sfd.InitialDirectory = default_database_pathh
        ' Once a database has a live path, the dialog offers the same name and folder, so saving
        ' starts from the current file.
        If database_LIVE_Npath <> "" Then
            sfd.FileName = Path.GetFileName(database_LIVE_Npath)
            sfd.InitialDirectory = Path.GetDirectoryName(database_LIVE_Npath)
        End If

        sfd.Filter = "Database Files (*.axd)|*.axd"

        ' Only when no name is preset, a name is built from the folder path around its second
        ' underscore. It takes the two characters after that underscore and the three before it.
        ' For example, "D:\dev_ABC_PQ\db" has its second underscore at position 11, giving
        ' "ABC_PQ_TCP_1_aaa". With fewer than two underscores both parts stay empty, giving
        ' "__TCP_1_aaa".
        If DEV_MODE Then
            If sfd.FileName = "" Then
                If sfd.InitialDirectory <> "" Then
                    Dim kk As Short

                    Dim proj_strr As String = ""
                    Dim arb_strr As String = ""
                    Dim under_cnt As Short = 0
                    For kk = 1 To Len(sfd.InitialDirectory)
                        If Mid(sfd.InitialDirectory, kk, 1) = "_" Then
                            under_cnt += 1
                            If under_cnt = 2 Then
                                If proj_strr = "" Then
                                    proj_strr = Mid(sfd.InitialDirectory, kk + 1, 2)
                                    arb_strr = Mid(sfd.InitialDirectory, kk - 3, 3)
                                    Exit For
                                End If
                            End If
                        End If
                    Next kk

                    tp = ""
                    tp = tp & arb_strr & "_" & proj_strr & "_TCP_1_aaa"
                End If

                sfd.FileName = tp
            End If
        End If

        ' Cancelling changes neither the live path nor the change flags.
        If sfd.ShowDialog = System.Windows.Forms.DialogResult.Cancel Then Return ""

        ' If the write fails, the function stops before the live path is updated, so the old path
        ' and change flags stay as they were.
        If save_true_databasev(sfd.FileName) = False Then Return ""

        ' The live path and cleared change flags are set only after a successful write.
        database_LIVE_Npath = sfd.FileName
        process_file_history_loigg(database_LIVE_Npath, 0)
        changez_database = False
        edit_changes_mada = False

        Dim need_mapsave_check As Boolean = False
        Dim need_imagessave_check As Boolean = False

        ' A map file needs attention only when map_dxf_statass is set, its path is not empty and
        ' its folder differs from the new database folder.
        If map_dxf_statass Then
            If dbase_map_pathh <> "" Then
                If Path.GetDirectoryName(dbase_map_pathh) <> Path.GetDirectoryName(database_LIVE_Npath) Then
                    need_mapsave_check = True
                End If
            End If
        End If

        ' map_bitmapp_total is used as a condition, so any nonzero count scans images 0 to
        ' total-1. A single image in another folder is enough to raise the question.
        If map_bitmapp_total Then
            For gp_int_1 = 0 To map_bitmapp_total - 1

                If map_bitmap_path(gp_int_1) <> "" Then
                    If Path.GetDirectoryName(map_bitmap_path(gp_int_1)) <> Path.GetDirectoryName(database_LIVE_Npath) Then
                        need_imagessave_check = True
                    End If
                End If
            Next gp_int_1
        End If

        If need_mapsave_check Or need_imagessave_check Then

            ' The user is asked once for map and images together. Answering no leaves every path
            ' unchanged and skips the second save.
            If do_yesno_box("save_mi", "") Then

                Dim did_file_not_exist As Boolean = False

                If need_mapsave_check Then
                    Try
                        ' A missing source only sets a flag. It is reported once, after all copies
                        ' have been tried.
                        If File.Exists(dbase_map_pathh) = False Then
                            did_file_not_exist = True
                        Else
                            tp = Path.GetDirectoryName(database_LIVE_Npath)
                            tp2 = Path.GetFileName(dbase_map_pathh)
                            tp = tp & Path.DirectorySeparatorChar & tp2
                            ' The stored path is replaced only after FileCopy returns. If the copy
                            ' throws, the old path stays and the error is shown.
                            FileCopy(dbase_map_pathh, tp)
                            dbase_map_pathh = tp
                        End If
                    Catch ex As Exception
                        do_msgboz("A map Save File Error occurred", ex.ToString, -1, "")
                    End Try
                End If

                If need_imagessave_check Then
                    If map_bitmapp_total Then
                        For gp_int_1 = 0 To map_bitmapp_total - 1
                            ' The Try sits inside the loop, so one failing image shows its own
                            ' message and the remaining images are still copied.
                            Try
                                If map_bitmap_path(gp_int_1) <> "" Then
                                    If Path.GetDirectoryName(map_bitmap_path(gp_int_1)) <> Path.GetDirectoryName(database_LIVE_Npath) Then
                                        If File.Exists(map_bitmap_path(gp_int_1)) = False Then
                                            did_file_not_exist = True
                                        Else
                                            tp = Path.GetDirectoryName(database_LIVE_Npath)
                                            tp2 = Path.GetFileName(map_bitmap_path(gp_int_1))
                                            tp = tp & Path.DirectorySeparatorChar & tp2

                                            FileCopy(map_bitmap_path(gp_int_1), tp)
                                            map_bitmap_path(gp_int_1) = tp
                                        End If
                                    End If
                                End If
                            Catch ex As Exception
                                do_msgboz("A map image Save File Error occurred", ex.ToString, -1, "")
                            End Try
                        Next gp_int_1

                    End If
                End If

                If did_file_not_exist Then
                    do_msgboz("A map or image Save File Error occurred", "Unable to find source map or image files.", -1, "")
                End If

                ' This second save writes the repointed map and image paths. Its result is not
                ' checked, and the path is returned either way.
                save_true_databasev(database_LIVE_Npath)
            End If
        End If

        Return database_LIVE_Npath
    End Function


    ''' <summary>
    ''' Clears program and list state first, then empties the live path so the next save starts from
    ''' the default folder with no name. Map limits are recomputed for the emptied data before both
    ''' change flags are cleared.
    ''' </summary>
    Private Sub new_it()
        reset_program()
        reset_list_vars()

        database_LIVE_Npath = ""
        set_data_map_limitz()

        changez_database = False
        edit_changes_mada = False
    End Sub

    ''' <summary>
    ''' Middle and right double-clicks do nothing, and so do clicks inside a shown zoomed photo. A
    ''' qualifying double-click re-centres the view only in map_mode 0.
    ''' </summary>
    Private Sub pb_main_MouseDoubleClick(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles mpb.MouseDoubleClick
        If e.Button = Windows.Forms.MouseButtons.Middle Then Return
        If e.Button = Windows.Forms.MouseButtons.Right Then Return

        If photo_menu Then
            If zoom_photo_rect.Contains(New Point(e.X, e.Y)) Then Return
        End If

        If map_mode <> 0 Then Return

        get_snap_or_map_poz(e.X, e.Y)

        pview_x = got_map_xx
        ' The view's Y runs opposite to map Y, so a point at map y 250 sets pview_y to -250.
        pview_y = got_map_yy * -1

        zoom_close()
        map_mode = 0
        set_snap_off()

        disp_screens(False, False, True)

    End Sub


    ''' <summary>
    ''' A circle is stored as one centre vertex, converted through store_convert_mxyz(1, -1), with
    ''' type 2, radius rady and an open shape. A radius of zero or less adds nothing, yet it still
    ''' resets map_mode, sets changez_database and redraws.
    ''' </summary>
    Private Sub do_circ_sketch_complete(ByVal xi As Double, ByVal yi As Double, ByVal rady As Double)

        If rady > 0 Then
            chk_array("xyz", 1, -1, True)
            xyz_array(0, 0) = xi
            xyz_array(1, 0) = yi
            xyz_count = 1

            chk_array("geom", 1, geometry_countt, False)

            geometry_xyz(geometry_countt) = store_convert_mxyz(1, -1)
            geometry_type(geometry_countt) = 2
            geometry_rad(geometry_countt) = rady
            geometry_closed(geometry_countt) = False

            geometry_current = geometry_countt
            geometry_countt = geometry_countt + 1
            geometry_current_vertice = -1
        End If

        map_mode = 0
        changez_database = True
        set_data_map_limitz()
        disp_screens(False, False, True)
    End Sub


    ''' <summary>
    ''' The corner comes from scale_x4/scale_y4 after get_snap_or_map_poz(event_x, event_y) runs,
    ''' not from xi/yi. A zero width or height returns before map_mode or any flag is touched.
    ''' </summary>
    Private Sub do_box_sketch_complete(ByVal xi As Double, ByVal yi As Double, ByVal wid As Double, ByVal hgt As Double)

        get_snap_or_map_poz(event_x, event_y)

        If wid = 0 Or hgt = 0 Then Return

        ' Four corners are written in order: start, +width, +width+height, +height. For example,
        ' x4=10, y4=20, wid=5, hgt=-3 gives (10,20), (15,20), (15,17), (10,17).
        xyz_pick_count = 0
        chk_array("xyz_pick", 5, 5, True)

        xyz_pick_array(0, xyz_pick_count) = scale_x4
        xyz_pick_array(1, xyz_pick_count) = scale_y4
        xyz_pick_array(2, xyz_pick_count) = 0
        xyz_pick_count = xyz_pick_count + 1

        xyz_pick_array(0, xyz_pick_count) = scale_x4 + wid
        xyz_pick_array(1, xyz_pick_count) = scale_y4
        xyz_pick_array(2, xyz_pick_count) = 0
        xyz_pick_count = xyz_pick_count + 1

        xyz_pick_array(0, xyz_pick_count) = scale_x4 + wid
        xyz_pick_array(1, xyz_pick_count) = scale_y4 + hgt
        xyz_pick_array(2, xyz_pick_count) = 0
        xyz_pick_count = xyz_pick_count + 1

        xyz_pick_array(0, xyz_pick_count) = scale_x4
        xyz_pick_array(1, xyz_pick_count) = scale_y4 + hgt
        xyz_pick_array(2, xyz_pick_count) = 0
        xyz_pick_count = xyz_pick_count + 1


        ' The box becomes a closed type 1 entry with radius 0, converted through
        ' store_convert_mxyz(0, -1). Unlike the circle, it also sets edit_changes_mada and clears
        ' the blips.
        chk_array("geom", 1, geometry_countt, False)

        geometry_xyz(geometry_countt) = store_convert_mxyz(0, -1)
        geometry_type(geometry_countt) = 1
        geometry_rad(geometry_countt) = 0
        geometry_closed(geometry_countt) = True

        geometry_current = geometry_countt
        geometry_countt = geometry_countt + 1
        geometry_current_vertice = -1
        changez_database = True
        edit_changes_mada = True
        set_snap_off()
        reset_blipss()
        set_data_map_limitz()
        map_mode = 0
        disp_screens(False, False, True)
    End Sub


    ''' <summary>
    ''' Next record. Stepping past the end puts the index back to data_count-1 without redisplaying,
    ''' so with 10 records index 9 stays 9. Photo_field_current is cleared even when nothing moves.
    ''' </summary>
    Private Sub Button64_Click(sender As Object, e As System.EventArgs) Handles Button64.Click
        If chk_fields_exist_message("") = False Then Return
        Photo_field_current = -1
        current_index += 1

        If current_index >= data_count Then
            current_index = data_count - 1
        Else
            set_cbmode_to_indezz(current_index, 0, True)
        End If
    End Sub

    ''' <summary>
    ''' Previous record. Stepping below zero puts the index back to 0 without redisplaying.
    ''' </summary>
    Private Sub Button63_Click(sender As Object, e As System.EventArgs) Handles Button63.Click
        If chk_fields_exist_message("") = False Then Return
        Photo_field_current = -1
        current_index -= 1

        If current_index < 0 Then
            current_index = 0
        Else
            set_cbmode_to_indezz(current_index, 0, True)
        End If
    End Sub


    ''' <summary>
    ''' header_stat 1 or 2 docks a 60-pixel-wide panel left or right and stacks buttons vertically.
    ''' Every other value docks a 60-pixel-high panel top (0) or bottom and lines them up
    ''' horizontally.
    ''' </summary>
    Friend Sub adjust_resize_layout()
        If doing_resizee Then Exit Sub
        doing_resizee = True

        header_pana.Width = 60
        Dim bit_st, bit_end2 As Integer

        If header_stat = 1 Or header_stat = 2 Then
            If header_stat = 2 Then
                header_pana.Dock = DockStyle.Right
                io_but.Left = 2
                tbox_but.Left = 2
                list_but.Left = 2
                edit_but.Left = 2
                map_but.Left = 2
                lem_but.Left = 2
                mbox_but.Left = 2
                note_but.Left = 2
            Else
                header_pana.Dock = DockStyle.Left
                io_but.Left = 1
                tbox_but.Left = 1
                list_but.Left = 1
                edit_but.Left = 1
                map_but.Left = 1
                lem_but.Left = 1
                mbox_but.Left = 1
                note_but.Left = 1
            End If
            ' Above 620 pixels the bottom group is pulled in by sx1, for example (800-600)/2 =
            ' 100. io_but stays at top 5 either way.
            If header_pana.Height > 620 Then
                sx1 = (header_pana.Height - 600) / 2

                io_but.Top = 5
                mbox_but.Top = header_pana.Height - sx1
            Else
                io_but.Top = 5
                mbox_but.Top = header_pana.Height
            End If

            tbox_but.Top = io_but.Top + io_but.Height + 5

            ' list, edit and map are spaced by list_but's height and start half the free span
            ' minus two button heights and 15 pixels below tbox. With height 800 and 50-pixel
            ' buttons: mbox 645, note 590, half span (640-60)/2 = 290, list 235, edit 290, map
            ' 345, lem 410.
            bit_st = io_but.Top + io_but.Height + 5
            mbox_but.Top = mbox_but.Top - (mbox_but.Height + 5)
            note_but.Top = mbox_but.Top - (note_but.Height + 5)
            bit_end2 = mbox_but.Top - 5
            bit_end2 = bit_end2 - bit_st
            bit_end2 = bit_end2 / 2
            bit_st = bit_st + (bit_end2 - (list_but.Height + list_but.Height + 5 + 5 + 5))

            list_but.Top = bit_st
            bit_st = bit_st + list_but.Height + 5
            edit_but.Top = bit_st
            bit_st = bit_st + list_but.Height + 5
            map_but.Top = bit_st
            bit_st = bit_st + list_but.Height + 5 + 10
            lem_but.Top = bit_st

        Else
            header_pana.Height = 60
            If header_stat = 0 Then
                header_pana.Dock = DockStyle.Top
                io_but.Top = 1
                tbox_but.Top = 1
                list_but.Top = 1
                edit_but.Top = 1
                map_but.Top = 1
                lem_but.Top = 1
                mbox_but.Top = 1
                note_but.Top = 1
            Else
                header_pana.Dock = DockStyle.Bottom
                io_but.Top = 2
                tbox_but.Top = 2
                list_but.Top = 2
                edit_but.Top = 2
                map_but.Top = 2
                lem_but.Top = 2
                mbox_but.Top = 2
                note_but.Top = 2
            End If

            ' Above 820 pixels the row is centred in an 800-pixel band. For example, width 1000
            ' gives sx1 = 100, so io_but starts at 100 and mbox_but ends 5 pixels before 900.
            If header_pana.Width > 820 Then
                sx1 = (header_pana.Width - 800) / 2

                io_but.Left = sx1
                mbox_but.Left = header_pana.Width - sx1
            Else
                io_but.Left = 5
                mbox_but.Left = header_pana.Width
            End If

            tbox_but.Left = io_but.Left + io_but.Width + 5

            bit_st = io_but.Left + io_but.Width + 5

            mbox_but.Left = mbox_but.Left - (mbox_but.Width + 5)
            note_but.Left = mbox_but.Left - (note_but.Width + 5)
            bit_end2 = mbox_but.Left - 5
            bit_end2 = bit_end2 - bit_st
            bit_end2 = bit_end2 / 2
            bit_st = bit_st + (bit_end2 - (list_but.Width + list_but.Width + 5 + 5 + 5))

            list_but.Left = bit_st
            bit_st = bit_st + list_but.Width + 5
            edit_but.Left = bit_st
            bit_st = bit_st + list_but.Width + 5
            map_but.Left = bit_st
            bit_st = bit_st + list_but.Width + 5 + 10
            lem_but.Left = bit_st
        End If

        ' Windows Forms docks controls in z-order, so bringing main_pana to the front makes it lay
        ' out after the re-docked header panel.
        main_pana.BringToFront()

        doing_resizee = False
    End Sub

    Private Sub header_pana_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles header_pana.Click

    End Sub

    Private Sub header_pana_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles header_pana.Paint

    End Sub

    ''' <summary>
    ''' The note button turns dark orange whenever user notes are not empty. Otherwise it copies
    ''' io_but's text colour.
    ''' </summary>
    Friend Sub set_note_butcol()
        If notes_user_notes = "" Then
            note_but.ForeColor = io_but.ForeColor
        Else
            note_but.ForeColor = Color.DarkOrange
        End If
    End Sub


End Class
