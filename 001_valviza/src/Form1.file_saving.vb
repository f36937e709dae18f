' Saves the program's data to tagged text files and holds a few map-drawing helpers. For saving, a
' shared writer sw is opened with create_sw, written to line by line by the save routines and by
' save_raw_templateerr, and then closed. backup_dddbase rotates up to three numbered backup files
' and writes a new one through save_true_databasev, which reads the file's first three lines back
' to check the save. On the display side, disp_map_screen keeps calling dspar while new view
' requests arrive. The pen helpers set dspar_pen colour and dash style from the layer tables and
' the lipod_rz_stak entries.
Option Strict Off
Option Explicit On

Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    Private Sub backup_dddbase(ByVal ignore_save_message As Boolean)

        ' Nothing happens unless kate_overide or kate_unlokk is True.
        If Not kate_overide Then
            If Not kate_unlokk Then
                Exit Sub
            End If
        End If
        If Not ignore_save_message Then
            ' Once the advice has been shown, the counter is set to -1, so this block stops
            ' counting and the message appears only once.
            If save_mess_counterr >= 0 Then
                save_mess_counterr = save_mess_counterr + 1
                If save_mess_counterr >= 25 Then
                    MsgBox("You have made over 25 changes to the database. Dont forget to SAVE your work as you proceed. " & nl & nl & "This message wont be shown again.", MsgBoxStyle.Information, "Friendly Advice")
                    save_mess_counterr = -1
                End If
            End If
        End If


        ' Only a call that follows an edit counts toward a backup, and clearing the flag means
        ' repeated calls with no new edit do not advance the counter.
        If Not edit_changes_mada Then Exit Sub
        edit_changes_mada = False

        ' The counter runs 1 to 5 and exits each time; on the sixth qualifying call it resets to 0
        ' and the backup is written.
        backup_dbase_counterr = backup_dbase_counterr + 1
        If backup_dbase_counterr <= 5 Then Exit Sub
        backup_dbase_counterr = 0

        Try
            ' The rotation deletes file 3, moves 2 to 3, moves 1 to 2, then writes a fresh file 1,
            ' so up to three generations are kept with 1 the newest; each target is freed before
            ' File.Copy because Copy without overwrite throws if the target exists.
            If System.IO.File.Exists(system_work_path & "\Active\active_dbase3.axd") Then System.IO.File.Delete(system_work_path & "\Active\active_dbase3.axd")
            If System.IO.File.Exists(system_work_path & "\Active\active_dbase2.axd") Then
                System.IO.File.Copy(system_work_path & "\Active\active_dbase2.axd", system_work_path & "\Active\active_dbase3.axd")
                System.IO.File.Delete(system_work_path & "\Active\active_dbase2.axd")
            End If
            If System.IO.File.Exists(system_work_path & "\Active\active_dbase1.axd") Then
                System.IO.File.Copy(system_work_path & "\Active\active_dbase1.axd", system_work_path & "\Active\active_dbase2.axd")
                System.IO.File.Delete(system_work_path & "\Active\active_dbase1.axd")
            End If
            save_true_databasev(system_work_path & "\Active\active_dbase1.axd")
        Catch ex As Exception
            ' Catches file errors from the rotation steps; save_true_databasev handles its own
            ' errors through On Error.
            MsgBox("Auto File Backup Failed" & nl & "A File Error has occurred. Windows has returned the following message:" & nl & nl & ex.Message, MsgBoxStyle.Critical, "File Error")
        End Try

    End Sub

    ''' <summary>
    ''' Returns False without writing anything when map_dxf_statass is False, when there are no
    ''' entities, or when the writer cannot be opened; otherwise it writes a header, the map
    ''' extents, then the layers, entities, texts, resource pairs and xy pairs as lines that each
    ''' begin with a short tag.
    ''' </summary>
    Friend Function save_true_mapdata(ByVal muk As String) As Boolean
        If Not map_dxf_statass Then Return False
        If lipoo_total = 0 Then Return False
        If Not create_sw(muk) Then Return False

        sw.WriteLine("AXdmp_901_Z012")
        sw.WriteLine("res")
        sw.WriteLine("res")
        sw.WriteLine("")
        sw.WriteLine("--------------")
        sw.WriteLine(": map data")
        sw.WriteLine("")
        sw.WriteLine("")
        sw.WriteLine("@5" & dxf_map_x1)
        sw.WriteLine("@6" & dxf_map_x2)
        sw.WriteLine("@7" & dxf_map_y1)
        sw.WriteLine("@8" & dxf_map_y2)
        sw.WriteLine("@Q" & map_units_factor)
        sw.WriteLine("@U" & ignore_dxf_text)
        sw.WriteLine("--------------")

        Dim t As Integer

        ' Each layer becomes five tagged lines in a fixed order: name, linetype number, CAD
        ' colour, program colour, status.
        If total_nlayers <> 0 Then
            For t = 0 To total_nlayers - 1
                sw.WriteLine("@O" & nlayers(t))
                sw.WriteLine("@M" & nlayers_ltn(t))
                sw.WriteLine("@R" & nlayers_cadcol(t))
                sw.WriteLine("@S" & nlayers_prgcol(t))
                sw.WriteLine("@P" & nlayers_stata(t))
            Next
        End If

        sw.WriteLine("--------------")

        If map_dxf_statass Then
            If lipoo_total <> 0 Then
                ' Each entity record has four tagged values and ends with a @XX line.
                For t = 0 To lipoo_total - 1
                    sw.WriteLine("@A" & lipkode(t))
                    sw.WriteLine("@B" & liplayy(t))
                    sw.WriteLine("@C" & lipodixx(t))
                    sw.WriteLine("@D" & lipodizz(t))
                    sw.WriteLine("@XX")
                Next
            End If
            If lipoo_text_total <> 0 Then
                For t = 0 To lipoo_text_total - 1
                    ' Each text string is passed through conv_1310_into_woop with "^" before it is
                    ' written as one @E line.
                    sw.WriteLine("@E" & conv_1310_into_woop(lipod_texti(t), "^"))
                Next
            End If

            If lipod_rz_stak_total <> 0 Then
                For t = 0 To lipod_rz_stak_total - 1
                    sw.WriteLine("@H" & lipod_rz_stak_idd(t))
                    sw.WriteLine("@I" & lipod_rz_stak_data(t))
                Next
            End If
            If lipod_xy_stak_totall <> 0 Then
                For t = 0 To lipod_xy_stak_totall - 1
                    ' lipod_xy_stak has two rows; for each column t, row 0 is written under @F and
                    ' row 1 under @G.
                    sw.WriteLine("@F" & lipod_xy_stak(0, t))
                    sw.WriteLine("@G" & lipod_xy_stak(1, t))
                Next
            End If
        End If

        ' No error handler is present here, so a failing write passes its exception to the caller.
        sw.Close()
        Return True
    End Function

    ''' <summary>
    ''' Writes a template file: the header lines as in a database file, then the template block
    ''' (all fields, or only the selected ones when exporting fields).
    ''' </summary>
    Friend Function save_true_template(ByVal muk As String, ByVal only_selected_fields As Boolean) As Boolean
        ' When create_sw returns False, nothing has been written.
        If Not create_sw(muk) Then Return False
        sw.WriteLine("AXtmt_901_01")
        sw.WriteLine("407")
        sw.WriteLine("res")
        ' save_raw_templateerr writes to the same sw, so it has to run after create_sw and before
        ' Close.
        save_raw_templateerr(only_selected_fields)
        sw.Close()
        Return True
    End Function

    ''' <summary>
    ''' If the target already exists, it is first copied to a backup file. The new file is then
    ''' written with three header lines, the template and the full database, and reopened so its
    ''' header can be checked. It returns False and shows a message if the reopen fails or the
    ''' header differs, and any runtime error jumps to narks.
    ''' </summary>
    Private Function save_true_databasev(ByVal muk As String) As Boolean

On Error GoTo narks

        If System.IO.File.Exists(muk) Then
            ' ChangeExtension keeps the folder and base name, so "...\Active\active_dbase1.axd"
            ' becomes "...\Active\active_dbase1.axciscape_bak", and the earlier backup is deleted
            ' first.
            Dim p As String = System.IO.Path.ChangeExtension(muk, "axciscape_bak")
            If System.IO.File.Exists(p) Then System.IO.File.Delete(p)
            System.IO.File.Copy(muk, p)
        End If

        If Not create_sw(muk) Then Return False

        sw.WriteLine("AXdbt_901_01")
        sw.WriteLine("407")
        sw.WriteLine("res")
        save_raw_templateerr(False)
        save_dbase_raw(False)


        ' The writer is closed before reading back so the content is flushed and the file is not
        ' held open.
        sw.Close()
        save_true_databasev = True
        ' Only the three header lines are compared, not the body.
        If Not open_sr(muk) Then
            save_true_databasev = False
        Else
            tp = sr.ReadLine
            If tp <> "AXdbt_901_01" Then
                save_true_databasev = False
            Else
                tp = sr.ReadLine
                If tp <> "407" Then
                    save_true_databasev = False
                Else
                    tp = sr.ReadLine
                    If tp <> "res" Then save_true_databasev = False
                End If
            End If

            sr.Close()
        End If

        If Not save_true_databasev Then
            do_msgboz("Possible File Save Error.", "Unable to read back the save data so file may not have saved correctly. This may be due to a full disk, folder permissions etc. Try saving again to a different folder or memory stick etc.", -1, "")
            Return False
        End If
        Return True
' Reached through On Error from any failing line above, including the File.Copy of the backup.
narks:

        close_sw_quietly()
        do_msgboz("Unknown File Error - Aborting Save", "", -1, "")
        Return False
    End Function

    ''' <summary>
    ''' With just_data True, only the "#" data rows are written. With False, they sit after the
    ''' field-order section and the database section, and a closing dash line follows them.
    ''' Multi-field records are joined into one line, with "~" ending each field and a letter code
    ''' starting it.
    ''' </summary>
    Private Sub save_dbase_raw(ByVal just_data As Boolean)
        Dim t As Integer

        If Not just_data Then
            sw.WriteLine("")
            sw.WriteLine("--------------")
            sw.WriteLine(":mandatory and field order data")
            If fields_count <> 0 Then
                For t = 0 To fields_count - 1
                    ' Each field is written as "?A" plus the name, a dash, and row 1 of
                    ' fields_mandatoryy for that field.
                    sw.WriteLine("?A" & fields_namee(t) & "-" & fields_mandatoryy(1, t))
                Next
            End If
        End If

        If Not just_data Then
            sw.WriteLine("")
            sw.WriteLine("--------------")
            sw.WriteLine(":database data")
            sw.WriteLine("2" & current_index)
            sw.WriteLine("3" & dbase_map_pathh)
            sw.WriteLine("4" & mapsett_rot_angla)
            sw.WriteLine("5" & mapsett_rot_flagg)
            sw.WriteLine("a" & map_units_factor)
            sw.WriteLine("Jx" & pview_x)
            sw.WriteLine("Jy" & pview_y)
            sw.WriteLine("Jz" & pzoom_ratee)
            ' Each bitmap is written as 13 lines starting with "!1true"; map_units_factor is
            ' repeated in each bitmap's "!x" line.
            If map_bitmapp_total <> 0 Then
                For t = 0 To map_bitmapp_total - 1
                    sw.WriteLine("!1" & "true")
                    sw.WriteLine("!6" & map_bitmap_path(t))
                    sw.WriteLine("!7" & map_bitmap_x(t))
                    sw.WriteLine("!8" & map_bitmap_y(t))
                    sw.WriteLine("!2" & map_bitmap_ww(t))
                    sw.WriteLine("!3" & map_bitmap_h(t))
                    sw.WriteLine("!0" & map_bitmap_rotatar(t))
                    sw.WriteLine("!z" & map_bitmap_bp_x(t))
                    sw.WriteLine("!y" & map_bitmap_bp_y(t))
                    sw.WriteLine("!x" & map_units_factor)
                    sw.WriteLine("!u" & map_bitmap_scale_x(t))
                    sw.WriteLine("!v" & map_bitmap_scale_y(t))
                    sw.WriteLine("!w" & map_bitmap_gammy(t))
                Next
            End If

            ' The notes line is left out when the notes are empty, while the "r" line is always
            ' written.
            If notes_user_notes <> "" Then sw.WriteLine("s" & notes_user_notes)
            sw.WriteLine("r" & notes_user_dispp)

            sw.WriteLine("q" & photo_Mainpath)

            If photo_countt <> 0 Then
                For t = 0 To photo_countt - 1
                    ' For example, path "p.jpg", id 3, thumbnail "t.jpg", tag "x" and description
                    ' "d" give "tap.jpg~b3~ct.jpg~gx~~id~".
                    tp = "ta" & photo_pathh(t) & "~b" & photo_id(t) & "~c" & photo_Thpath(t) & "~"
                    tp = tp & "g" & photo_tag(t) & "~" & "~i" & photo_desc(t) & "~"
                    sw.WriteLine(tp)
                Next
            End If
            If photoHOLDER_count <> 0 Then
                For t = 0 To photoHOLDER_count - 1
                    tp = "wa" & photoHOLDER_photo_id(t) & "~"
                    tp = tp & "d" & photoHOLDER_x(t) & "~e" & photoHOLDER_y(t) & "~f" & photoHOLDER_rot(t) & "~"
                    sw.WriteLine(tp)
                Next
            End If

            If geometry_countt <> 0 Then
                For t = 0 To geometry_countt - 1
                    tp = "&a" & geometry_type(t) & "~"
                    tp = tp & "i" & geometry_closed(t) & "~"
                    tp = tp & "q" & geometry_xyz(t) & "~"
                    tp = tp & "r" & geometry_rad(t) & "~"
                    sw.WriteLine(tp)
                Next
            End If

            If annotation_countt <> 0 Then
                For t = 0 To annotation_countt - 1
                    tp = "ia" & annotation_desc(t) & "~"
                    tp = tp & "d" & annotation_targ_xx(t) & "~e" & annotation_targ_y(t) & "~"
                    tp = tp & "f" & annotation_box_x(t) & "~g" & annotation_box_y(t) & "~"
                    tp = tp & "h" & annotation_box_w(t) & "~i" & annotation_box_h(t) & "~"
                    tp = tp & "r" & annotation_hide_leader(t) & "~"
                    tp = tp & "s" & annotation_hide_boxx(t) & "~"
                    tp = tp & "t" & annotation_txt_heightt(t) & "~"
                    sw.WriteLine(tp)
                Next
            End If
            If Mrpa_count <> 0 Then
                For t = 0 To Mrpa_count - 1
                    tp = "%a" & Mrpa_stat(t) & "~"
                    tp = tp & "q" & Mrpa_xyz(t) & "~"
                    sw.WriteLine(tp)
                Next
            End If
        End If
        ' Data rows are written in both modes, one "#" line per row.
        If data_count <> 0 Then
            For t = 0 To data_count - 1
                sw.WriteLine("#" & data(t))
            Next
        End If

        If Not just_data Then sw.WriteLine("--------------")

    End Sub


    ''' <summary>
    ''' When lockit is False, the panels are re-enabled and the wait label is hidden, and the other
    ''' arguments are ignored. When it is True, both panels are disabled, and the label is shown
    ''' only if show_midbox is True, with a default text if ay is empty.
    ''' </summary>
    Friend Sub lock_alert_message(ByVal show_midbox As Boolean, ByVal ay As String, ByVal lockit As Boolean)
        If Not lockit Then
            Me.wait_lab.Visible = False
            Me.main_pana.Enabled = True
            Me.header_pana.Enabled = True
            Exit Sub
        End If

        Me.main_pana.Enabled = False
        Me.header_pana.Enabled = False
        If ay = "" Then ay = "Processing please wait..."
        If show_midbox Then
            Me.wait_lab.Text = ay
            ' The label is placed 20 pixels above the panel's vertical middle and centred
            ' horizontally using its current width; Refresh paints it at once instead of waiting
            ' for the message loop.
            Me.wait_lab.Top = Me.main_pana.Height / 2 - 20
            Me.wait_lab.Left = Me.main_pana.Width / 2 - Me.wait_lab.Width / 2
            Me.wait_lab.BringToFront()
            Me.wait_lab.Visible = True
            Me.wait_lab.Refresh()
        End If

    End Sub
    ''' <summary>
    ''' Picks the label text from meh, with "LINE LOCK" for any code not listed. It measures the
    ''' text with pb_txt10 and draws it on an orange box centred at the top of mpb, 2 pixels down.
    ''' With hide True, it paints a white box of the same size instead. For example, an mpb width of
    ''' 800 and a text width of 100 give a box left edge of 350.
    ''' </summary>
    Private Sub draw_lock_mess(ByVal hide As Boolean, ByVal meh As Short)
        tp = "LINE LOCK"
        If meh = 10 Then tp = "CIRCLE LOCK"
        If meh = 109 Then tp = "POLYGON CENTRE LOCK"
        If meh = 15 Then tp = "DONUT LOCK"
        If meh = 30 Then tp = "POINT LOCK"
        If meh = 44 Then tp = "SPLINE LOCK"
        If meh = 5 Then tp = "INSERT LOCK"
        If meh = 50 Then tp = "OBJECT LOCK"
        If meh = 99 Then tp = "GRID LOCK"
        If meh = 101 Then tp = "VERTICE LOCK"
        sizeoftext = TextRenderer.MeasureText(tp, pb_txt10)
        If hide Then
            m_gra.FillRectangle(Brushes.White, System.Convert.ToUInt16(Me.mpb.Width / 2 - sizeoftext.Width / 2), 2, sizeoftext.Width, sizeoftext.Height)
            Exit Sub
        End If

        m_gra.FillRectangle(Brushes.Orange, System.Convert.ToUInt16(Me.mpb.Width / 2 - sizeoftext.Width / 2), 2, sizeoftext.Width, sizeoftext.Height)
        gp_pen.Color = Color.Black
        gp_pen.Width = 1
        ' The text is drawn 2 pixels right of and 1 pixel below the box corner.
        m_gra.DrawString(tp, pb_txt10, Brushes.Black, System.Convert.ToUInt16(Me.mpb.Width / 2 - sizeoftext.Width / 2) + 2, 3)

    End Sub

    ''' <summary>
    ''' Stores the current view in run_vx, run_vy and run_vz and sets run_statar to 1. If
    ''' map_running is True, it stops there and leaves the request in those fields. Otherwise it
    ''' loops: it copies the request, clears run_statar and calls dspar, and it goes round again if
    ''' run_statar is 1 when dspar returns, so the latest view is drawn. The loop ends early if
    ''' stop_ffs is set.
    ''' </summary>
    Friend Sub disp_map_screen()
        stop_ffs = False
        If ignore_dsp_map_screen Then Exit Sub
        If Me.WindowState = FormWindowState.Minimized Then Exit Sub

        dspar_pen.Color = Color.FromArgb(CInt(map_colourr))

        Me.menu_sidebar.Visible = menu_sidebar_show
        Me.in_out_pana.Visible = show_zoom_window
        If show_zoom_window Then
            ' The zoom panel sits on the bottom edge of mpb, in the left or right corner according
            ' to show_zoom_window_location.
            Me.in_out_pana.Top = Me.mpb.Top + Me.mpb.Height - Me.in_out_pana.Height
            If show_zoom_window_location Then
                Me.in_out_pana.Left = Me.mpb.Left
            Else
                Me.in_out_pana.Left = Me.mpb.Left + Me.mpb.Width - Me.in_out_pana.Width
            End If
        End If

        run_statar = 1
        run_vx = pview_x
        run_vy = pview_y
        run_vz = pzoom_ratee

        If map_running Then Exit Sub

        If update_menus_with_disp_mappp Then
            update_map_menuzz()
        End If

        Do
            If run_statar = 0 Then Exit Do
            view_xx = run_vx
            view_yy = run_vy
            zoom_rrate = run_vz
            ' A zoom of 0 is replaced with 1 before drawing.
            If zoom_rrate = 0 Then zoom_rrate = 1
            run_statar = 0
            dspar()
            If stop_ffs Then Exit Do
        Loop

        run_statar = 0
        stop_ffs = False
        If update_menus_with_disp_mappp Then
            update_map_menuzz()
        End If
        ' Because the flag is reset to True here, a caller that sets it to False skips the menu
        ' updates for one call only.
        update_menus_with_disp_mappp = True
    End Sub


    ''' <summary>
    ''' Starting at res_index, walks the resource entries until it reaches an id below 0. An id of 5
    ''' sets the pen colour through get_col_from_cad, an id of 7 replaces laya, and for repeated ids
    ''' the last one wins. The final laya then sets the dash style: 1 to 4 choose dash styles, and
    ''' any other value leaves it solid. A negative res_index skips the walk. For example, the
    ''' entries (5,c), (7,2), (-1) give colour c with a dotted line.
    ''' </summary>
    Friend Sub unpackar_resource_set_linetype_colour(ByVal laya As Short, ByVal res_index As Integer)
        dspar_pen.DashStyle = Drawing2D.DashStyle.Solid

        If res_index >= 0 Then
            Do
                If lipod_rz_stak_idd(res_index) < 0 Then Exit Do
                If lipod_rz_stak_idd(res_index) = 5 Then dspar_pen.Color = Color.FromArgb(get_col_from_cad(lipod_rz_stak_data(res_index)))
                If lipod_rz_stak_idd(res_index) = 7 Then laya = lipod_rz_stak_data(res_index)
                res_index = res_index + 1
            Loop
        End If

        If laya = 0 Then Exit Sub
        If laya = 1 Then dspar_pen.DashStyle = Drawing2D.DashStyle.Dash
        If laya = 2 Then dspar_pen.DashStyle = Drawing2D.DashStyle.Dot
        If laya = 3 Then dspar_pen.DashStyle = Drawing2D.DashStyle.DashDot
        If laya = 4 Then dspar_pen.DashStyle = Drawing2D.DashStyle.DashDotDot
    End Sub

    ''' <summary>
    ''' Walks the entries from gpim up to the first negative id. An id of 0 sets resource_zz1 and id
    ''' 1 sets resource_zz2, each with its stat flag, and a flag stays False if its id is absent.
    ''' Afterwards resource_index holds the index of the terminating entry.
    ''' </summary>
    Friend Sub unpackar_z_resource(ByVal gpim As Integer)
        resource_index = gpim
        resource_zz1_stat = False : resource_zz2_stat = False
        Do
            If lipod_rz_stak_idd(resource_index) < 0 Then Exit Do
            If lipod_rz_stak_idd(resource_index) = 1 Then resource_zz2_stat = True : resource_zz2 = lipod_rz_stak_data(resource_index)
            If lipod_rz_stak_idd(resource_index) = 0 Then resource_zz1_stat = True : resource_zz1 = lipod_rz_stak_data(resource_index)
            resource_index = resource_index + 1
        Loop

    End Sub

    ''' <summary>
    ''' gp_mg indexes the entity arrays: liplayy gives its layer and lipodizz its first resource
    ''' entry. The colour comes from map_colourr or the layer's program colour, and the dash style
    ''' is solid when use_map_slinetype is True, otherwise it comes from the layer linetype and the
    ''' resource overrides. With use_black_bggg set, the final colour goes through
    ''' set_bg_pen_brush_colour.
    ''' </summary>
    Friend Sub set_entity_color_linetype(ByVal gp_mg As Integer)
        If use_map_colourr And use_map_slinetype Then
            dspar_pen.Color = Color.FromArgb(CInt(map_colourr))
            dspar_pen.DashStyle = Drawing2D.DashStyle.Solid
            If use_black_bggg Then dspar_pen.Color = set_bg_pen_brush_colour(dspar_pen.Color)
            Exit Sub
        End If

        If (Not use_map_colourr) And use_map_slinetype Then
            dspar_pen.Color = Color.FromArgb(nlayers_prgcol(liplayy(gp_mg)))
            ' A colour entry in the resources can replace the layer colour here, and the dash
            ' style it produces is then forced back to solid.
            unpackar_resource_set_linetype_colour(nlayers_ltn(liplayy(gp_mg)), lipodizz(gp_mg))
            dspar_pen.DashStyle = Drawing2D.DashStyle.Solid
            If use_black_bggg Then dspar_pen.Color = set_bg_pen_brush_colour(dspar_pen.Color)
            Exit Sub
        End If


        If use_map_colourr And (Not use_map_slinetype) Then
            ' The resources are read first so that map_colourr, set afterwards, replaces any
            ' colour they set while their dash style is kept.
            unpackar_resource_set_linetype_colour(nlayers_ltn(liplayy(gp_mg)), lipodizz(gp_mg))
            dspar_pen.Color = Color.FromArgb(CInt(map_colourr))
            If use_black_bggg Then dspar_pen.Color = set_bg_pen_brush_colour(dspar_pen.Color)
            Exit Sub
        End If

        If (Not use_map_colourr) And (Not use_map_slinetype) Then
            dspar_pen.Color = Color.FromArgb(nlayers_prgcol(liplayy(gp_mg)))
            unpackar_resource_set_linetype_colour(nlayers_ltn(liplayy(gp_mg)), lipodizz(gp_mg))
            If use_black_bggg Then dspar_pen.Color = set_bg_pen_brush_colour(dspar_pen.Color)
            Exit Sub
        End If
    End Sub

End Class
