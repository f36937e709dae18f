' Handles the main window's file, import and export commands by numeric code, and holds the image,
' LiDAR, purge and map-settings routines those commands call. process_io_screen is the single
' entry point. It saves preferences, runs the branch matching the code, asks about unsaved
' database or template changes through do_yesno_box, performs the load, import or export, and then
' rebuilds the workspace, combo box and view. The routines share form-level state such as tp, ofd,
' sfd and changez_database, and the parallel map_bitmap_* arrays. Each new image fills the slot at
' index map_bitmapp_total before the count is incremented. The remaining small members switch the
' screen layout, the snap modes and the indicator label colours.
Imports System.IO
Imports System.Environment
Imports Microsoft.Win32
Imports System.Drawing.Imaging
Imports System.Math

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returns False for a negative code or a code no branch handles. Otherwise it returns True,
    ''' including when the user declines a prompt and nothing is done. Each branch ends with Return,
    ''' so only one branch runs per call.
    ''' </summary>
    Private Function process_io_screen(ByVal gp_return As Integer) As Boolean
        If gp_return < 0 Then Return False
        ' Preferences and the draw stack reload flag are saved before any branch, so they are kept
        ' even when a later prompt cancels the command.
        save_hu_date_regg()
        set_to_reload_drawstak_display()
        save_prefz()

        If gp_return = 4004 Then 'export_table 
            Dim fk As New export_table
            fk.ShowDialog()
            fk = Nothing
            Return True
        End If

        If gp_return = 4 Then 'import arb
            Dim merge_type As Boolean = False
            ' With records loaded, answering yes to "arb_merge" merges into them. Answering no
            ' replaces them, and if there are unsaved changes a second no cancels the import.
            If data_count <> 0 Then 'if have database
                If do_yesno_box("arb_merge") = False Then
                    If changez_database = True Then 'get changes done bit
                        If do_yesno_box("changes_db") = False Then
                            Return True
                        End If
                    End If
                Else
                    merge_type = True
                End If
            Else
                ' With no records there is nothing to lose, so the changes flag is cleared before
                ' loading.
                changez_database = False
            End If
            load_arbfilea(merge_type)
            ' Only a merge marks the database changed, because a replacing import starts from the
            ' imported data alone.
            If merge_type Then changez_database = True
            Return True
        End If

        If gp_return = 2003 Then 'cad_export
            Dim fk As New cad_export
            fk.ShowDialog()
            fk = Nothing
            Return True
        End If

        If gp_return = 2771 Then 'lasaz
            ' A False result covers a cancelled dialog as well as a bad file, and import_lidar has
            ' already shown any message, so the command still counts as handled.
            If import_lidar() = False Then
                Return True
            End If
            ' On success a new image slot exists, so the bitmap limits, workspace and map view are
            ' rebuilt around it and the map screen is shown.
            set_bitmap_limits()
            changez_database = True
            update_work_spacee()

            set_map_one_screen_but_no_refresh()
            centre_zoom_map_but_no_displayyy() 'need this because zooms and centres
            set_image_menu_on()
            disp_screens(False, False, True)
            Return True
        End If

        If gp_return = 5 Then
            Dim fk As New import_form
            fk.ShowDialog()
            fk = Nothing
            ' Only a return value of 1 from the import form marks the database changed. The map
            ' limits and combo box are rebuilt either way.
            If main_modw.import_return = 1 Then
                changez_database = True
                edit_changes_mada = False
            End If
            set_data_map_limitz()
            loadup_cb_comboxx()
            set_cbmode_to_indezz(current_index)
            Return True
        End If

        If gp_return = 123 Then ''doo text summary
            Dim fk As New export_summary
            fk.ShowDialog()
            fk = Nothing
            save_prefz()
            Return True
        End If
        If gp_return = 97 Then 'text out to map
            Dim fk As New export_text
            fk.ShowDialog()
            fk = Nothing
            save_prefz()
            Return True
        End If

        If gp_return = 23 Then 'new template (live)
            ' With no template fields there is nothing to discard, so the path and flag are
            ' cleared without any prompt.
            If fields_count = 0 Then
                template_LIVE_Npath = ""
                changez_template = False
                Return True
            End If
            If changez_template = True And template_LIVE_Npath <> "" Then
                If do_yesno_box("changes_tp") = False Then
                    Return True
                End If
            End If
            ' This second prompt is always asked, because the branch clears the template counts
            ' and calls new_it.
            If do_yesno_box("changes_dbtp") = False Then
                Return True
            End If
            fields_count = 0
            VARZz_count = 0
            RESOURCE_countt = 0
            changez_template = False
            template_LIVE_Npath = ""
            new_it()
            loadup_cb_comboxx()
            set_data_map_limitz()
            set_cbmode_to_indezz(current_index)
            Return True
        End If

        ' Unlike code 707, this keeps the template fields, images and map; only new_it and the
        ' combo refresh run.
        If gp_return = 7 Then 'new
            If changez_database = True Then
                If do_yesno_box("changes_db") = False Then
                    Return True
                End If
            End If
            new_it()
            loadup_cb_comboxx()
            set_cbmode_to_indezz(current_index)
            Return True
        End If

        If gp_return = 707 Then 'new
            If changez_database = True Then
                If do_yesno_box("changes_db") = False Then
                    Return True
                End If
            End If
            ' Full reset: template and naza counts, every image (without a prompt), the view
            ' offset and the map. Both change flags are then cleared, since nothing remains to
            ' save.
            new_it()
            fields_count = 0
            VARZz_count = 0
            RESOURCE_countt = 0
            naza_count = 0
            current_naza = -1

            unload_all_imagee(False)
            pview_x = 0
            pview_y = 0
            unload_map()

            loadup_cb_comboxx()
            changez_template = False
            changez_database = False
            set_cbmode_to_indezz(current_index)
            zoom_close()
            Return True
        End If


        If gp_return = 77 Then 'export_npkz
            ' A non-empty tp means a file was chosen. The file name is then read back from
            ' ofd.FileName, so the dialog object must still hold the selection.
            tp = start_load_databasE(gp_return, True)
            If tp <> "" Then
                lock_alert_message(True, "", True)
                load_database(False, gp_return, ofd.FileName)
                loadup_cb_comboxx()
                save_prefz()
                lock_alert_message(False, "", False)
            End If

            ' These steps, including setting the changes flag, run even when no file was chosen.
            update_work_spacee()
            centre_zoom_map_but_no_displayyy()
            changez_database = True
            set_cbmode_to_indezz(current_index)
            Return True
        End If

        If gp_return = 8 Or gp_return = 38 Or gp_return = 108 Or gp_return = 39 Then 'open
            ' Reset so that a load which sets have_view_varz to 3 can stop the recentring at the
            ' end of this branch. Code 39 skips the unsaved database prompt. Codes 8, 108 and 39
            ' ask about template changes, but code 38 does not.
            have_view_varz = 0
            If gp_return <> 39 Then 'dont open df
                If changez_database = True Then
                    If do_yesno_box("changes_db") = False Then
                        Return True
                    End If
                End If
            End If
            If gp_return = 8 Or gp_return = 108 Then
                If changez_template = True And template_LIVE_Npath <> "" Then
                    If do_yesno_box("changes_tp") = False Then
                        Return True
                    End If
                End If
            End If
            If gp_return = 39 Then
                If changez_template = True And template_LIVE_Npath <> "" Then
                    If do_yesno_box("changes_tp") = False Then
                        Return True
                    End If
                End If
            End If
            tp = start_load_databasE(gp_return, False)
            If tp <> "" Then
                lock_alert_message(True, "Opening File - please wait.", True)
                load_database(True, gp_return, ofd.FileName)
                loadup_cb_comboxx()
                save_prefz()
                lock_alert_message(False, "", False)
            End If
            update_work_spacee()
            If have_view_varz <> 3 Then centre_zoom_map_but_no_displayyy()
            set_cbmode_to_indezz(current_index)
            Return True
        End If

        If gp_return = 40 Or gp_return = 41 Or gp_return = 42 Or gp_return = 44 Then ':open_activ_1/2234
            have_view_varz = 0
            Dim no_dia_open As Boolean = False
            Dim actpath As String

            ' Codes 40, 41 and 42 pick the three active files under system_work_path. Code 44
            ' takes its path from gp_return_text and passes no_dia_open as True to load_database.
            actpath = system_work_path & "\Active\active_dbase1.axd"
            If gp_return = 41 Then actpath = system_work_path & "\Active\active_dbase2.axd"
            If gp_return = 42 Then actpath = system_work_path & "\Active\active_dbase3.axd"
            If gp_return = 44 Then
                actpath = gp_return_text
                no_dia_open = True
            End If

            ' The database prompt comes before the existence check and the template prompt after
            ' it, so a missing file is reported only after the database prompt.
            If changez_database = True Then
                If do_yesno_box("changes_db") = False Then
                    Return True
                End If
            End If

            If IO.File.Exists(actpath) = False Then
                do_msgboz("Can not find file." & nl & nl & "This may be because the file has been deleted, renamed, moved or its folder name has changed.", "", 1, "")
                Return True
            End If
            If changez_template = True And template_LIVE_Npath <> "" Then
                If do_yesno_box("changes_tp") = False Then
                    Return True
                End If
            End If

            ' Loading always uses code 8. On success the live database path is cleared for the
            ' active files, and set to the file itself for code 44.
            If load_database(no_dia_open, 8, actpath) = True Then
                database_LIVE_Npath = ""
                If gp_return = 44 Then database_LIVE_Npath = actpath
            End If
            save_prefz()
            loadup_cb_comboxx()
            set_data_map_limitz()
            update_work_spacee()
            If have_view_varz <> 3 Then centre_zoom_map_but_no_displayyy()
            set_cbmode_to_indezz(current_index)
            Return True
        End If

        If gp_return = 30 Then 'notrhern
            If changez_database = True Then
                If do_yesno_box("changes_db") = False Then
                    Return True
                End If
            End If

            ' If the demo database is missing, the command ends without a message.
            If IO.File.Exists(system_work_path & "\Demo_Files\BS5837_Tree_Survey_Database.axd") = False Then
                Return True
            End If

            If changez_template = True And template_LIVE_Npath <> "" Then
                If do_yesno_box("changes_tp") = False Then
                    Return True
                End If
            End If

            lock_alert_message(True, "", True)
            ' Every exit after lock_alert_message(True, ...) in this branch calls it again with
            ' False, so the alert is always released.
            If load_database(False, 108, system_work_path & "\Demo_Files\BS5837_Tree_Survey_Database.axd") = False Then
                lock_alert_message(False, "", False)
                Return True
            End If

            database_LIVE_Npath = ""
            loadup_cb_comboxx()
            set_data_map_limitz()

            ' A non-negative result means the demo map loaded. Only then is it recorded as the
            ' database map and the view centred with the grid reset.
            If load_true_maparr(system_work_path & "\Demo_Files\BS5837_Tree_Survey_Database_map.axm") >= 0 Then
                dbase_map_pathh = system_work_path & "\Demo_Files\BS5837_Tree_Survey_Database_map.axm"
                update_work_spacee()
                set_map_one_screen_but_no_refresh()
                centre_zoom_map_but_no_displayyy()
                set_cbmode_to_indezz(current_index)
                set_grid_to_0_0()
            Else
                update_work_spacee()
                set_cbmode_to_indezz(current_index)
            End If

            lock_alert_message(False, "", False)

            Return True
        End If


        If gp_return = 91 Then 'purge all
            check_for_purgee(False)
            Return True
        End If


        If gp_return = 9 Then 'save
            ' Passing True suppresses the "No items to purge" message, so a save with nothing to
            ' purge stays quiet. Unused fields are still offered for removal before the write.
            check_for_purgee(True)
            save_database()
            do_status_barr()
            Return True
        End If

        If gp_return = 10 Then 'load template
            load_templatez()
            disp_screens(True, True, True)
            Return True
        End If

        If gp_return = 2002 Then 'unload images
            unload_all_imagee(True)
            Return True
        End If

        If gp_return = 2001 Or gp_return = 2009 Then 'load image
            ' Code 2001 loads from a file and 2009 from the clipboard. load_paste_image returns
            ' True on every path.
            Return load_paste_image(gp_return)
        End If

        If gp_return = 2011 Or gp_return = 2012 Then 'load dxf / shapez
            ' open_map_form hands the code to dxf_form. Afterwards the view is fitted to the
            ' dxf_map extents through dsp_allz.
            clear_c_bit()
            open_map_form(gp_return)
            clear_user_circless()
            clear_user_gps()
            update_work_spacee()
            set_map_one_screen_but_no_refresh()
            dsp_allz(dxf_map_x1, dxf_map_y1, dxf_map_x2, dxf_map_y2)
            disp_screens(False, False, True)
            Return True
        End If

        If gp_return = 115 Then
            clear_c_bit()
            lock_alert_message(True, "Loading System Map...", True)
            load_mapa()
            lock_alert_message(False, "", False)
            update_work_spacee()
            set_map_one_screen_but_no_refresh()
            centre_zoom_map_but_no_displayyy()
            disp_screens(False, False, True)
            Return True
        End If

        If gp_return = 116 Then
            ' Saves under the current map's base file name. A non-empty result is the new path,
            ' and only that clears changez_map.
            tp = save_mapparr(Path.GetFileNameWithoutExtension(dbase_map_pathh))
            If tp <> "" Then
                changez_map = False
                dbase_map_pathh = tp
            End If
            Return True
        End If

        If gp_return = 117 Then
            clear_c_bit()
            ' Declining the prompt leaves the map loaded.
            If do_yesno_box("del_map") = False Then Return True
            unload_map()
            disp_screens(True, True, True)
            Return True
        End If
        If gp_return = 11 Then 'save template 
            save_templatee()
            do_status_barr()
            Return True
        End If


        Return False
    End Function

    ''' <summary>
    ''' Returns the chosen image path, or an empty string on cancel, on an invalid file, or on any
    ''' error through block_err. The initial folder falls back in order: the last image's folder,
    ''' then loaded_dxf_pathh as it stands, then the live database's folder, then
    ''' default_database_pathh.
    ''' </summary>
    Private Function load_image_pathh(ByVal old_path_if_applicable As String) As String
        On Error GoTo block_err
        ofd.Filter = "BMP,GIF,JPG,PNG,TIF Files [*.*]|*.*"
        ofd.Title = "Open Bitmap Image File"
        If loaded_ima_pathh <> "" Then
            ofd.InitialDirectory = Path.GetDirectoryName(loaded_ima_pathh)
        Else
            If loaded_dxf_pathh <> "" Then
                ofd.InitialDirectory = loaded_dxf_pathh
            Else
                If database_LIVE_Npath <> "" Then
                    ofd.InitialDirectory = Path.GetDirectoryName(database_LIVE_Npath)
                Else
                    If default_database_pathh <> "" Then
                        ofd.InitialDirectory = default_database_pathh
                    End If
                End If
            End If
        End If
        ofd.FileName = ""
        ' When an earlier path is given, its file name is preselected in the dialog.
        If old_path_if_applicable <> "" Then ofd.FileName = Path.GetFileName(old_path_if_applicable)
        If ofd.ShowDialog <> DialogResult.OK Then Return ""
        If check_image_is_valid_file(ofd.FileName) = False Then
            do_msgboz("File is not a valid image.",, -1, "Error")
            Return ""
        End If
        loaded_ima_pathh = ofd.FileName

        Dim path_local_match As Boolean = True
        ' With no live database path the image counts as local, so no copy is offered.
        If database_LIVE_Npath = "" Then
        Else
            If Path.GetDirectoryName(loaded_ima_pathh) <> Path.GetDirectoryName(database_LIVE_Npath) Then
                path_local_match = False
            End If
        End If

        If path_local_match = False Then 'need to copy to local folder

            ' Answering no keeps the image at its original path. Cancelling the save dialog
            ' instead abandons the load and returns an empty string.
            If do_yesno_box("save_ima") = True Then
                sfd.Title = "Save Image File"
                sfd.FileName = Path.GetFileName(loaded_ima_pathh)
                sfd.InitialDirectory = ""
                sfd.Filter = "JPG files (*.jpg)|*.jpg"
                If sfd.ShowDialog = DialogResult.OK Then
                    ' The copy is skipped when the target resolves to the source itself (compared
                    ' case-insensitively). Otherwise deleting the target first would delete the
                    ' source.
                    If Not String.Equals(Path.GetFullPath(sfd.FileName), Path.GetFullPath(loaded_ima_pathh), StringComparison.OrdinalIgnoreCase) Then
                        If IO.File.Exists(sfd.FileName) Then
                            IO.File.Delete(sfd.FileName)
                        End If
                        FileCopy(loaded_ima_pathh, sfd.FileName)
                    End If
                    loaded_ima_pathh = sfd.FileName
                Else
                    Return ""
                End If

            End If

        End If

        Return loaded_ima_pathh
block_err:
        do_msgboz("Error on load bitmap - Check not in use and is a valid image file.",, -1, "Error")
        Return ""
    End Function

    ''' <summary>
    ''' Adds one image to the slot at map_bitmapp_total, from a file for 2001 or the clipboard
    ''' otherwise. The placement, scale and state fields are filled, then the slot count is
    ''' incremented. map_bitmap holds only the most recently loaded picture. Every path returns
    ''' True, and errors are reported through block_err.
    ''' </summary>
    Private Function load_paste_image(ByVal koda As Int16) As Boolean
        On Error GoTo block_err
        chk_array("bitmap", 1, 1)
        If koda = 2001 Then
            tp = load_image_pathh("")
            If tp = "" Then Return True
            ' The previous bitmap is disposed before it is replaced, releasing its GDI resources
            ' and any file it holds.
            If map_bitmap IsNot Nothing Then map_bitmap.Dispose()
            map_bitmap = New Bitmap(tp)
            map_bitmap_path(map_bitmapp_total) = tp
            loaded_ima_pathh = tp
        Else

            Dim iData As IDataObject = Clipboard.GetDataObject()
            If iData IsNot Nothing AndAlso iData.GetDataPresent(GetType(System.Drawing.Bitmap)) Then 'okay

                If map_bitmap IsNot Nothing Then map_bitmap.Dispose()
                map_bitmap = CType(iData.GetData(GetType(System.Drawing.Bitmap)), Bitmap)
                map_bitmap_path(map_bitmapp_total) = ""

                sfd.Title = "Save Clipboard Image File"
                sfd.FileName = "image"
                If database_LIVE_Npath <> "" Then
                    sfd.InitialDirectory = Path.GetDirectoryName(database_LIVE_Npath)
                Else
                    sfd.InitialDirectory = ""
                End If

                sfd.Filter = "JPG files (*.jpg)|*.jpg"
                If sfd.ShowDialog = DialogResult.OK Then
                    ' A save path that exactly matches an earlier slot's path is refused, so the
                    ' delete and save below cannot overwrite an image already in use.
                    If map_bitmapp_total <> 0 Then
                        For fg As Integer = 0 To map_bitmapp_total - 1
                            If sfd.FileName = map_bitmap_path(fg) Then
                                do_msgboz("Selected file path is in use by this database. Please change filename.",, -1, "Error")
                                Return True
                            End If
                        Next
                    End If
                    If IO.File.Exists(sfd.FileName) Then
                        IO.File.Delete(sfd.FileName)
                    End If
                    map_bitmap.Save(sfd.FileName, Imaging.ImageFormat.Jpeg)
                    map_bitmap_path(map_bitmapp_total) = sfd.FileName
                Else
                    Return True
                End If
            Else
                do_msgboz("Clipboard is empty or its data is not a bitmap image",, -1, "Error")
                Return True
            End If
        End If

        hide_image = False
        If map_bitmapp_total = 0 Then show_Cimagee = False
        ' The default placement is 25 map units left of the workspace's first corner. For example,
        ' factor 1000 and work_map_x1 = 0 give x = -25000. The y value is stored negated, and the
        ' base point starts at the same position.
        map_bitmap_x(map_bitmapp_total) = work_map_x1 - (25 * map_units_factor)
        map_bitmap_y(map_bitmapp_total) = work_map_y1

        map_bitmap_y(map_bitmapp_total) *= -1
        map_bitmap_bp_x(map_bitmapp_total) = map_bitmap_x(map_bitmapp_total)
        map_bitmap_bp_y(map_bitmapp_total) = map_bitmap_y(map_bitmapp_total)

        ' With a DXF map loaded, the image spans half the DXF width. A DXF 400 units wide and an
        ' image 2000 pixels wide give xx1 = 200 / factor, so the scale is 200 / 2000 = 0.1 per
        ' pixel. Without a DXF map the image spans 100 units; factor 1000 and 2000 pixels give 50
        ' per pixel.
        If map_dxf_statass Then
            xx1 = dxf_map_x2 - dxf_map_x1
            yy1 = dxf_map_y2 - dxf_map_y1
            xx1 /= 2
            xx1 /= map_units_factor

            map_bitmap_scale_x(map_bitmapp_total) = ((xx1 * map_units_factor) / map_bitmap.Width)
        Else
            map_bitmap_scale_x(map_bitmapp_total) = ((100 * map_units_factor) / map_bitmap.Width)
        End If


        ' The same scale on both axes keeps the image's aspect ratio.
        map_bitmap_scale_y(map_bitmapp_total) = map_bitmap_scale_x(map_bitmapp_total)

        map_bitmap_ww(map_bitmapp_total) = map_bitmap.Width
        map_bitmap_h(map_bitmapp_total) = map_bitmap.Height
        map_bitmap_rotatar(map_bitmapp_total) = 0
        map_bitmap_gammy(map_bitmapp_total) = 1
        ' Only the first image resets the base point flag, just as only the first one clears
        ' show_Cimagee.
        If map_bitmapp_total = 0 Then map_bitmap_basepointSET_or_moved = False
        map_bitmap_stat(map_bitmapp_total) = True
        ' The new slot becomes current. The total is raised only after every field is written, so
        ' the count never covers a half-filled slot.
        map_bitmapp_currentt = map_bitmapp_total
        map_bitmapp_total += 1
        set_bitmap_limits()
        changez_database = True
        update_work_spacee()
        set_map_one_screen_but_no_refresh()
        centre_zoom_map_but_no_displayyy()
        set_image_menu_on()


        disp_screens(False, False, True)

        Return True
' Any error is reported, but the workspace and screen are still refreshed and True is returned.
block_err:
        do_msgboz("Error on load/paste bitmap - Check not in use and is a valid image file.",, -1, "Error")
        update_work_spacee()
        disp_screens(False, False, True)
        Return True
    End Function

    ''' <summary>
    ''' I/O code 2771: reads the points of a LiDAR .las file (ASPRS LAS point records, X/Y/Z as
    ''' scaled Int32) and adds them as a new background image in the next map bitmap slot: a
    ''' grey-scale height picture (higher is lighter) saved as .png beside the .las, placed and
    ''' scaled to the points' own extent. False when nothing was imported.
    ''' </summary>
    Friend Function import_lidar(Optional ByVal las_path As String = "") As Boolean
        ' With no path given, the user picks the file; cancelling returns False without a message.
        If las_path = "" Then
            ofd.Filter = "LiDAR Files (*.las)|*.las"
            ofd.Title = "Import LiDAR File"
            ofd.FileName = ""
            If ofd.ShowDialog <> DialogResult.OK Then Return False
            las_path = ofd.FileName
        End If
        Try
            Dim lasb() As Byte = File.ReadAllBytes(las_path)
            ' The first four bytes must read "LASF" before any header field is trusted.
            If System.Text.Encoding.ASCII.GetString(lasb, 0, 4) <> "LASF" Then
                do_msgboz("Not a valid LiDAR (.las) file.",, -1, "Error")
                Return False
            End If
            ' The whole file is held in memory, and the header values are read at fixed byte
            ' offsets. The three scale values and three offset values are consecutive doubles for
            ' X, Y and Z, and each bound is read as a max, min pair.
            Dim p_off As Integer = BitConverter.ToInt32(lasb, 96)
            Dim p_len As Integer = BitConverter.ToUInt16(lasb, 105)
            Dim p_count As Integer = BitConverter.ToInt32(lasb, 107)
            Dim sc(2), ofs(2) As Double
            For k As Integer = 0 To 2
                sc(k) = BitConverter.ToDouble(lasb, 131 + k * 8)
                ofs(k) = BitConverter.ToDouble(lasb, 155 + k * 8)
            Next
            Dim max_x As Double = BitConverter.ToDouble(lasb, 179), min_x As Double = BitConverter.ToDouble(lasb, 187)
            Dim max_y As Double = BitConverter.ToDouble(lasb, 195), min_y As Double = BitConverter.ToDouble(lasb, 203)
            Dim max_z As Double = BitConverter.ToDouble(lasb, 211), min_z As Double = BitConverter.ToDouble(lasb, 219)
            ' An empty point count or a flat X or Y range is rejected. This also keeps pix from
            ' being zero.
            If p_count <= 0 Or max_x <= min_x Or max_y <= min_y Then
                do_msgboz("The LiDAR file holds no points to import.",, -1, "Error")
                Return False
            End If
            ' The longer side of the picture is 1000 pixels.
            Dim pix As Double = Math.Max(max_x - min_x, max_y - min_y) / 1000
            ' An extent of 500 by 250 gives pix = 0.5 and a picture of 1000 by 500 pixels. Max(1,
            ' ...) keeps a very thin side at least one pixel wide.
            Dim ww As Integer = Math.Max(1, CInt(Math.Ceiling((max_x - min_x) / pix)))
            Dim hh As Integer = Math.Max(1, CInt(Math.Ceiling((max_y - min_y) / pix)))
            Dim bmp As New Bitmap(ww, hh)
            Dim lx, ly As Integer, z As Double, grey As Integer
            For pn As Integer = 0 To p_count - 1
                Dim at As Integer = p_off + pn * p_len
                ' Each record needs 12 bytes for X, Y and Z. A point count that runs past the end
                ' of the file stops the loop instead of throwing.
                If at + 12 > lasb.Length Then Exit For
                ' Coordinate = raw Int32 × scale + offset. The column is measured from min_x and
                ' the row from max_y, so the highest y lands in row 0.
                lx = CInt(Math.Floor((BitConverter.ToInt32(lasb, at) * sc(0) + ofs(0) - min_x) / pix))
                ly = CInt(Math.Floor((max_y - (BitConverter.ToInt32(lasb, at + 4) * sc(1) + ofs(1))) / pix))
                z = BitConverter.ToInt32(lasb, at + 8) * sc(2) + ofs(2)
                ' A point at max_x gives column 1000 in the example above, which this clamp turns
                ' into 999. Points outside the header bounds are pulled onto the edge.
                lx = Math.Min(Math.Max(lx, 0), ww - 1)
                ly = Math.Min(Math.Max(ly, 0), hh - 1)
                grey = 40
                ' The height maps linearly from 40 at min_z to 255 at max_z. A file with no height
                ' range draws every point at 40.
                If max_z > min_z Then grey = CInt(40 + 215 * (z - min_z) / (max_z - min_z))
                ' The highest point of each pixel is kept.
                If bmp.GetPixel(lx, ly).A = 0 Or bmp.GetPixel(lx, ly).R < grey Then bmp.SetPixel(lx, ly, Color.FromArgb(grey, grey, grey))
            Next
            ' Bitmap.Save overwrites any .png of the same name beside the .las file.
            Dim png As String = Path.ChangeExtension(las_path, ".png")
            bmp.Save(png, Imaging.ImageFormat.Png)
            ' The workspace, limits and redraw are left to the caller; process_io_screen does them
            ' for code 2771.
            chk_array("bitmap", 1, 1)
            If map_bitmap IsNot Nothing Then map_bitmap.Dispose()
            map_bitmap = bmp
            hide_image = False
            map_bitmap_path(map_bitmapp_total) = png
            ' Placed by its centre, y not negated, as for a loaded image.
            map_bitmap_x(map_bitmapp_total) = (min_x + max_x) / 2 * map_units_factor
            map_bitmap_y(map_bitmapp_total) = (min_y + max_y) / 2 * map_units_factor
            map_bitmap_bp_x(map_bitmapp_total) = map_bitmap_x(map_bitmapp_total)
            map_bitmap_bp_y(map_bitmapp_total) = map_bitmap_y(map_bitmapp_total)
            ' The scale is ground units per pixel times map_units_factor, the same on both axes.
            map_bitmap_scale_x(map_bitmapp_total) = pix * map_units_factor
            map_bitmap_scale_y(map_bitmapp_total) = pix * map_units_factor
            map_bitmap_ww(map_bitmapp_total) = ww
            map_bitmap_h(map_bitmapp_total) = hh
            map_bitmap_rotatar(map_bitmapp_total) = 0
            map_bitmap_gammy(map_bitmapp_total) = 1
            map_bitmap_stat(map_bitmapp_total) = True
            map_bitmapp_currentt = map_bitmapp_total
            map_bitmapp_total += 1
            Return True
        Catch ex As Exception
            do_msgboz("Error on LiDAR import - Check the file is a valid .las file.",, -1, "Error")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' An empty clipboard gives no data object, and reading one can fail (Mono's X11 clipboard):
    ''' both count as no bitmap.
    ''' </summary>
    Private Function is_clipboard_a_bitmap() As Boolean
        Try
            Dim iData As IDataObject = Clipboard.GetDataObject()
            Return iData IsNot Nothing AndAlso iData.GetDataPresent(GetType(System.Drawing.Bitmap))
        Catch
            Return False
        End Try
    End Function


    Private Sub unload_map()
        map_dxf_statass = False
        dbase_map_pathh = ""
        total_nlayers = 0
        reset_dxf_countz()
        changez_map = False

        ' The lipodk array is emptied and the polycircle snap list is reset to a single empty
        ' column.
        chk_array("lipodk", 0, -1, True)
        polycircle_snap_total = 0
        ReDim polycircle_snap_xy(1, 0)
    End Sub

    Private Sub unload_all_imagee(ByVal do_mess As Boolean)
        ' When do_mess is True the user is asked first. After removal the database is marked
        ' changed even if there were no images.
        If do_mess Then
            tp = "Do you wish to remove the Images from the Database Map?"
            If do_yesno_box(tp) = False Then Exit Sub
        End If
        reset_bitmap()
        set_map_bitmapp(map_bitmapp_currentt)
        update_work_spacee()
        rot_gam_select = 0
        set_image_rotgam_setts()
        disp_screens(False, False, True)
        changez_database = True
    End Sub

    ''' <summary>
    ''' Sets every field of type 300 that has fields_limit True to the current date and time. A
    ''' value is added when the line lacks it, and the repacked line is returned. With no fields the
    ''' input is returned unchanged. The work goes through the shared unpack_data_* buffers, so the
    ''' unpack, the changes and repack_data_line must run without another unpack in between.
    ''' </summary>
    Private Function chk_any_date_set_field(ByVal impt As String) As String
        If fields_count = 0 Then Return impt
        Dim xc01, xb01 As Int32
        Dim gf01 As Boolean
        unpack_data_linea(impt)

        For xc01 = 0 To fields_count - 1
            If fields_typk(xc01) = 300 Then
                If fields_limit(xc01) = True Then
                    gf01 = False
                    For xb01 = 0 To unpack_data_count - 1
                        ' Every unpacked entry with a matching name is overwritten, including
                        ' duplicates.
                        If fields_namee(xc01) = unpack_data_name(xb01) Then
                            gf01 = True
                            unpack_data_data(xb01) = conv_data_into_datetime(Date.Now)
                        End If
                    Next

                    If gf01 = False Then

                        chk_array("unpack", 5, 1)
                        unpack_data_name(unpack_data_count) = fields_namee(xc01)
                        unpack_data_data(unpack_data_count) = conv_data_into_datetime(Date.Now)
                        unpack_data_count += 1
                    End If
                End If
            End If
        Next
        Return repack_data_line()
    End Function

    ''' <summary>
    ''' Shows dxf_form modally with the given code in imput_gp_return, and always returns 0.
    ''' </summary>
    Private Function open_map_form(ByVal kiz As Int16) As Int16
        Dim fk As New dxf_form
        fk.imput_gp_return = kiz
        fk.ShowDialog()
        fk = Nothing
        If import_return = 1 Then
        End If
        Return 0
    End Function

    Friend Sub check_for_purgee(ByVal no_nf_mess As Boolean)
        'get unused fields!
        unpack_gp_count = 0
        ReDim unpack_gp_data(5)

        If data_count <= 0 Then Exit Sub

        Dim xc, xg, xb As Integer
        Dim ip1 As Int32
        Dim gf01 As Boolean

        ' Every record is unpacked, and each field name with no active field (index below 0) is
        ' added to unpack_gp_data once. The linear search keeps duplicates out.
        For xg = 0 To data_count - 1
            unpack_data_linea(data(xg))

            gf01 = False
            If unpack_data_count <> 0 Then
                For xc = 0 To unpack_data_count - 1
                    xb = get_field_index_from_name(unpack_data_name(xc)) 'gets active fields 
                    If xb < 0 Then
                        gf01 = False
                        If unpack_gp_count <> 0 Then
                            For ip1 = 0 To unpack_gp_count - 1
                                If unpack_data_name(xc) = unpack_gp_data(ip1) Then
                                    gf01 = True
                                    Exit For
                                End If
                            Next
                        End If
                        If gf01 = False Then
                            chk_array("gp", 5, 1)
                            unpack_gp_data(unpack_gp_count) = unpack_data_name(xc)
                            unpack_gp_count += 1
                        End If
                    End If
                Next
            End If
        Next


        If unpack_gp_count <> 0 Then

            tp = "The following unused Field entries were found in the database and can be removed with Purge." & nl & nl
            For ip1 = 0 To unpack_gp_count - 1
                If ip1 <> 0 Then tp += ", "
                tp &= unpack_gp_data(ip1)
            Next

            tp &= nl & nl & "Click Yes to proceed and remove the above fields."

            If do_yesno_box(tp) = False Then Exit Sub
            ' Removal runs only after the user confirms the listed names, and both change flags
            ' are then set.
            modify_data_file(20, 0, "", "", "", False)
            changez_database = True
            edit_changes_mada = True

        Else
            ' When no_nf_mess is True the "no items" message is suppressed; save uses this.
            If no_nf_mess = False Then
                do_msgboz("No items to purge found.", "", 0, "")
            End If
        End If

    End Sub

    Private Sub do_mapsetz()
        reset_map_interface(True, True, True, True, True)
        save_hu_date_regg()
        ' The symbol and colour packs are unpacked before the dialog, so it starts from the stored
        ' settings.
        unpack_symbol_packa(False, symbol_pack)
        unpack_colour_packk(False, colour_pack)

        ' A snapshot of map_units_factor, so that a unit change made in the dialog can be detected
        ' afterwards.
        Dim aaaaaa As Int32 = map_units_factor
        Dim fk As New user_mapsett
        fk.ShowDialog()

        ' The edited settings are repacked and then unpacked again, so the packed strings and the
        ' unpacked values agree.
        colour_pack = repack_colour_pack()
        symbol_pack = repack_symbol_packa()
        unpack_symbol_packa(False, symbol_pack)
        unpack_colour_packk(False, colour_pack)

        set_to_reload_drawstak_display()
        save_prefz()
        reset_poly_snapp()
        ' The workspace and view are refitted only when the DXF form was visited or the units
        ' changed.
        If fk.visited_dxf_form = True Or aaaaaa <> map_units_factor Then
            update_work_spacee()
            set_data_map_limitz()
            centre_zoom_map_but_no_displayyy()
        End If

        reset_global_warningg()

        loadup_cb_comboxx()
        set_cbmode_to_indezz(current_index)

    End Sub

    ''' <summary>
    ''' After map settings, the grid and snap labels are repainted from the current flags.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mbox_but.Click
        clear_list_block_stats()
        do_mapsetz()
        set_snap_mode_button_CE_gridd()
    End Sub


    Private Sub magitt()
        ' Toggles zoom_windoww and redraws the map screen.
        zoom_windoww = Not zoom_windoww
        disp_screens(False, False, True)
    End Sub

    Private Sub Button20_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button20.Click 'dualk
        reset_map_interface(True, True, True, True, True)
        disp_screens(False, False, True)
    End Sub

    Private Sub scr_1_e_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edit_but.Click
        clear_list_block_stats()
        do_readouttt("")
        reset_map_interface(True, True, True, True, True)
        set_edit_one_windy()
    End Sub

    Private Sub set_edit_one_windy()
        ' Layout 1 is the edit screen and layout 2 the map screen, both keeping the current
        ' orientation.
        set_screen_layoutt(False, orient_hoz, 1)
        disp_screens(False, True, False)
    End Sub

    ''' <summary>
    ''' Sets the map layout without redrawing; callers follow it with disp_screens or zoom steps.
    ''' </summary>
    Private Sub set_map_one_screen_but_no_refresh()
        set_screen_layoutt(False, orient_hoz, 2)
    End Sub

    Private Sub scr_1_m_but_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles map_but.Click
        clear_list_block_stats()
        set_map_one_screen_but_no_refresh()
        disp_screens(False, False, True)
    End Sub


    Private Function chk_gps_read_status_with_massage() As Boolean
        ' Only status 1 counts as valid GPS data. Any other value shows a message box and returns
        ' False.
        If gps_read_statuss <> 1 Then
            MsgBox("GPS data currently unavailable. Try again once GPS data is valid.")
            Return False
        End If
        Return True
    End Function

    Private Sub set_snap_mode_button_CE_gridd()
        ' Yellow marks the grid as shown and orange marks each snap preference as on; GhostWhite
        ' means off.
        If Show_gridd Then
            grid_lab.BackColor = Color.Yellow
        Else
            grid_lab.BackColor = Color.GhostWhite
        End If

        If snap_mode_user_prefff_C Then
            snapmodeC_lab.BackColor = Color.Orange
        Else
            snapmodeC_lab.BackColor = Color.GhostWhite
        End If

        If snap_mode_user_prefff_E Then
            snapmodeE_lab.BackColor = Color.Orange
        Else
            snapmodeE_lab.BackColor = Color.GhostWhite
        End If
    End Sub

    Private Sub set_snap_on()
        ' Turning snap on restores both modes from the user preferences.
        snap_mode_available = True
        snap_mode_C = snap_mode_user_prefff_C
        snap_mode_E = snap_mode_user_prefff_E
    End Sub

    Private Sub set_snap_off()
        ' Turning snap off clears the active modes but keeps the preferences, so set_snap_on can
        ' restore them.
        snap_mode_available = False
        snap_mode_C = False
        snap_mode_E = False
    End Sub


End Class
