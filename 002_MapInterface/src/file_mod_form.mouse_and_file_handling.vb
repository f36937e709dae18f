' Handles mouse work on the map picture box spb (drag to pan, wheel to zoom about the cursor, drag
' to draw a bounding box), opening DXF and shape files, erasing inside the box, layer selection,
' and what the form restores on load and stores on close. The view lives in the shared fields
' pview_x, pview_y and pzoom_ratee; handlers change them and then call disp_mapa_screen to redraw.
' get_map_poza turns a pixel into map coordinates in got_map_xx and got_map_yy, which the mouse
' handlers read straight after each call. dxf_mod_moda runs the box tool: 800 waits for the first
' press, 801 holds while dragging, and 0 means the tool is off. The long file operations lock the
' panels before converting and unlock them on both the success and failure paths.
Imports System.IO
Partial Public Class file_mod_form
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sets a red outline 2 pixels wide and a light pink fill, then rebuilds the fill from its own
    ''' R, G and B with alpha 50, so the map stays visible under the box.
    ''' </summary>
    Private Sub set_bounbox_colour()
        gp_pen.Color = Color.Red
        gp_pen.Width = 2
        gp_brush.Color = Color.LightPink
        rr = gp_brush.Color.R
        gg = gp_brush.Color.G
        bb = gp_brush.Color.B
        gp_brush.Color = Color.FromArgb(50, rr, gg, bb)
    End Sub
    ''' <summary>
    ''' Maps two map corners to screen pixels through view_xx, view_yy and zoom_rrate, measured from
    ''' the screen centre; e.g. view_xx 100, zoom_rrate 2, half width 400 and txx1 300 give
    ''' (300-100)/2+400 = 500. The second corner then becomes a width and height, so callers must
    ''' pass x1&lt;=x2 and y1&lt;=y2. linet -1 fills only, linet 0 fills (when fillt is 0) and
    ''' outlines, and any other linet draws nothing.
    ''' </summary>
    Private Sub draw_stretchboxzzz(ByVal linet As Short, ByVal fillt As Short, ByVal txx1 As Double, ByVal tyy1 As Double, ByVal txx2 As Double, ByVal tyy2 As Double)
        Dim rect As Rectangle
        ' transform to screen
        If lipoo_total = 0 Then Exit Sub
        xx1 = (txx1 - view_xx) / zoom_rrate
        yy1 = (tyy1 - view_yy) / zoom_rrate
        xx1 += screen_width_halff
        yy1 += screen_height_halff
        xx2 = (txx2 - view_xx) / zoom_rrate
        yy2 = (tyy2 - view_yy) / zoom_rrate
        xx2 += screen_width_halff
        yy2 += screen_height_halff
        xx2 -= xx1
        yy2 -= yy1
        ' Leaves without drawing when the box lies wholly off the picture box on either axis.
        If xx1 + xx2 < 0 Then Exit Sub
        If xx1 > spb.Width Then Exit Sub
        If yy1 + yy2 < 0 Then Exit Sub
        If yy1 > spb.Height Then Exit Sub
        rect.X = CInt(xx1)
        rect.Y = CInt(yy1)
        rect.Width = CInt(xx2)
        rect.Height = CInt(yy2)
        ' A zero-size drag still paints a one-pixel box rather than nothing.
        If rect.Width < 1 Then rect.Width = 1
        If rect.Height < 1 Then rect.Height = 1
        If linet = -1 Then If fillt = 0 Then q_gra.FillRectangle(gp_brush, rect)
        If linet = 0 Then
            If fillt = 0 Then q_gra.FillRectangle(gp_brush, rect)
            q_gra.DrawRectangle(gp_pen, rect)
        End If
    End Sub
    ''' <summary>
    ''' ipu True enables and False disables; the picture box follows only when apply_to_pb is True,
    ''' and every call in this file passes True.
    ''' </summary>
    Private Sub lock_unlock_for_dxfmap(ByVal ipu As Boolean, ByVal apply_to_pb As Boolean)
        If apply_to_pb Then spb.Enabled = ipu
        top_pana.Enabled = ipu
        dxf_tc.Enabled = ipu
    End Sub
    ''' <summary>
    ''' Sets a zoom rate (map units per pixel) that fits the given extents into spb, taking the
    ''' larger of the two axis ratios so neither side overflows; e.g. 1000 by 500 units in a 500 by
    ''' 500 box give 2 and 1, so the rate is 2, centred on (500, 250).
    ''' </summary>
    Private Sub dsp_alls(ByVal lx1 As Double, ByVal ly1 As Double, ByVal lx2 As Double, ByVal ly2 As Double)
        'sets view to show all
        px1 = lx2 - lx1
        py1 = ly2 - ly1
        px1 /= spb.Width
        py1 /= spb.Height
        If px1 > py1 Then
            pzoom_ratee = px1
        Else
            pzoom_ratee = py1
        End If
        pview_y = ly1 + ((ly2 - ly1) / 2)
        pview_x = lx1 + ((lx2 - lx1) / 2)
    End Sub
    Private Sub open_a_dxf()
        ' The dialog's starting folder is picked in this order: the last DXF path, then the folder
        ' of the live database path, then the default database path.
        If loaded_dxf_pathh <> "" Then
            ofd.InitialDirectory = loaded_dxf_pathh
        ElseIf database_LIVE_Npath <> "" Then
            ofd.InitialDirectory = Path.GetDirectoryName(database_LIVE_Npath)
        Else
            ofd.InitialDirectory = default_database_pathh
        End If
        ofd.FileName = ""
        ofd.Filter = "CAD Files [DXF]|*.dxf"
        ofd.Title = "Open DXF CAD File"
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            ' Clears the screen, the layer panel and any bounding box before loading so nothing
            ' from the old map is left.
            set_clr_scrnn(True)
            clear_nappa()
            boun_box = False
            dxf_tc.SelectedIndex = 1
            abox_tb.Text = ""
            Me.Text = ofd.FileName
            deselect_laya()
            sendscrmess("Opening DXF File ... Please Wait.")
            lock_unlock_for_dxfmap(False, True)
            ' Locking the panels takes the focus from a button on them; the form takes it so that ESC
            ' still reaches dxf_form_KeyDown during the conversion.
            Me.Focus()
            ' On failure the panels are unlocked again and the form drops to the no-map state,
            ' with no paths changed.
            If load_dxf_filee(ofd.FileName) = False Then
                lock_unlock_for_dxfmap(True, True)
                sendscrmess("")
                reset_to_no_mapp()
                Exit Sub
            End If
            lock_unlock_for_dxfmap(True, True)
            sendscrmess("")
            ' After a DXF loads, the shape path is cleared so that only one source path is
            ' recorded at a time.
            loaded_shp_path = ""
            loaded_dxf_pathh = ofd.FileName
            set_dbase_live_overide(ofd.FileName)
            ' The change flag is set first and cleared only if the save succeeds, so a failed save
            ' still triggers the prompt when the form closes.
            mapa_changes = True
            If save_system_map() Then mapa_changes = False
            load_layaz()
            update_stats()
            ' Fits the view to the new extents before the first redraw.
            dsp_alls(dxf_map_x1, dxf_map_y1, dxf_map_x2, dxf_map_y2)
            disp_mapa_screen()
        End If
    End Sub
    Private Sub spb_MouseDown(sender As Object, e As MouseEventArgs) Handles spb.MouseDown
        ' Any press ends a pending scroll and calls stop_da_mapp before the button is examined.
        scroll_modee = 0
        stop_da_mapp()
        ' The right button cancels the layer selection and the bounding box instead of panning.
        If e.Button = Windows.Forms.MouseButtons.Right Then
            laya_cb.SelectedIndex = -1
            current_nlayers = laya_cb.SelectedIndex
            reset_bounbox()
            Exit Sub
        End If
        If e.Button = Windows.Forms.MouseButtons.Left Then
            ' In mode 800 the left press records the first box corner, with y negated, and moves
            ' the tool to 801 for the drag.
            If dxf_mod_moda = 800 Then
                get_map_poza(e.X, e.Y)
                got_map_yy *= -1
                scale_x3 = got_map_xx
                scale_y3 = got_map_yy
                dxf_mod_moda = 801
                dxf_copy_to_cbitt()
                Exit Sub
            End If
        End If
        ' A press becomes a possible pan (scroll_modee 1) only when a map is loaded; MouseMove
        ' raises it to 2 once the pointer moves.
        If lipoo_total = 0 Then Exit Sub
        scroll_modee = 1
        scroll_start_xx = e.X
        scroll_start_yy = e.Y
    End Sub
    Private Sub spb_MouseMove(sender As Object, e As MouseEventArgs) Handles spb.MouseMove
        spb.Focus()
        get_map_poza(e.X, e.Y)
        ' The label shows y negated, matching the sign flip the box code applies to got_map_yy.
        coord_lab.Text = "X: " & Math.Round(got_map_xx, 1) & "  Y: " & Math.Round(got_map_yy * -1, 1)
        If doing_mousemove Then Exit Sub
        ' While dragging a box, the corners are rebuilt on each move and swapped so x1<=x2 and
        ' y1<=y2, as draw_stretchboxzzz needs. xx1 is reused as the swap temporary, so its earlier
        ' value is lost.
        If dxf_mod_moda = 801 Then
            got_map_yy *= -1
            scale_x4 = got_map_xx
            scale_y4 = got_map_yy
            scale_x1 = scale_x3
            scale_y1 = scale_y3 * -1
            scale_x2 = scale_x4
            scale_y2 = scale_y4 * -1
            If scale_x2 < scale_x1 Then
                xx1 = scale_x1
                scale_x1 = scale_x2
                scale_x2 = xx1
            End If
            If scale_y2 < scale_y1 Then
                xx1 = scale_y1
                scale_y1 = scale_y2
                scale_y2 = xx1
            End If
            ' dxf_copy_to_mbit runs before the box is drawn, then Refresh pushes the result to the
            ' screen.
            dxf_copy_to_mbit()
            set_bounbox_colour()
            draw_stretchboxzzz(0, 0, scale_x1, scale_y1, scale_x2, scale_y2)
            spb.Refresh()
            spb.Focus()
            Exit Sub
        End If
        ' Marks the press as a real drag so MouseUp pans rather than treating it as a click.
        If scroll_modee = 1 Then scroll_modee = 2
        doing_mousemove = False
        spb.Focus()
    End Sub
    Private Sub spb_MouseUp(sender As Object, e As MouseEventArgs) Handles spb.MouseUp
        ' Finishes the box with the same corner sort as MouseMove, then stores it in the boun_box
        ' fields. A drag with zero width or height leaves no box.
        If dxf_mod_moda = 801 Then
            get_map_poza(e.X, e.Y)
            got_map_yy *= -1
            scale_x4 = got_map_xx
            scale_y4 = got_map_yy
            scale_x1 = scale_x3
            scale_y1 = scale_y3 * -1
            scale_x2 = scale_x4
            scale_y2 = scale_y4 * -1
            If scale_x2 < scale_x1 Then
                xx1 = scale_x1
                scale_x1 = scale_x2
                scale_x2 = xx1
            End If
            If scale_y2 < scale_y1 Then
                xx1 = scale_y1
                scale_y1 = scale_y2
                scale_y2 = xx1
            End If
            boun_box = True
            boun_box_x1 = scale_x1
            boun_box_x2 = scale_x2
            boun_box_y1 = scale_y1
            boun_box_y2 = scale_y2
            If boun_box_x1 = boun_box_x2 Or boun_box_y1 = boun_box_y2 Then
                boun_box = False
            End If
            boun_boxx_markit = False
            ' lipstat goes back to a one-element array, and the tool returns to mode 0 before the
            ' redraw.
            lipstat = New Boolean() {0}
            sendscrmess("")
            update_stats()
            clear_c_bit()
            dxf_mod_moda = 0
            disp_mapa_screen()
            Exit Sub
        End If
        ' A press with no movement (still 1) ends without panning.
        If scroll_modee = 1 Then
            scroll_modee = 0
            Exit Sub
        End If
        If scroll_modee = 2 Then
            xx1 = scroll_start_xx - e.X
            yy1 = scroll_start_yy - e.Y
            ' Moves under 5 pixels on both axes are ignored. Otherwise the pixel offset is scaled
            ' by the zoom rate and added to the view; e.g. a drag from (100,100) to (160,90) at
            ' rate 2 gives -60 and 10 pixels, so pview_x drops by 120 and pview_y rises by 20.
            If Math.Abs(xx1) > 4 Or Math.Abs(yy1) > 4 Then
                xx1 *= pzoom_ratee
                yy1 *= pzoom_ratee
                pview_x += xx1
                pview_y += yy1
                scroll_modee = 0
                disp_mapa_screen()
            Else
                scroll_modee = 0
            End If
            Exit Sub
        End If
    End Sub
    ''' <summary>
    ''' Zooms about the cursor: the map offset of the point under the cursor from the view centre is
    ''' taken before and after zoomin or zoomout, and the view is moved by the difference. E.g. an
    ''' offset of 100 that becomes 50 after zooming in moves the view by +50, so the same map point
    ''' stays under the cursor.
    ''' </summary>
    Private Sub spb_MouseWheel(sender As Object, e As MouseEventArgs) Handles spb.MouseWheel
        Dim mxx1, myy1, ppx2, ppy2 As Double

        If lipoo_total = 0 Then Exit Sub
        If e.Delta > 0 Then
            get_map_poza(e.X, e.Y)
            mxx1 = got_map_xx
            myy1 = got_map_yy
            mxx1 -= pview_x
            myy1 -= pview_y
            ' The second get_map_poza call must come after the zoom so it reads the new rate.
            zoomin()
            get_map_poza(e.X, e.Y)
            ppx2 = got_map_xx
            ppy2 = got_map_yy
            ppx2 -= pview_x
            ppy2 -= pview_y
            mxx1 = ppx2 - mxx1
            myy1 = ppy2 - myy1
            pview_x -= mxx1
            pview_y -= myy1
            disp_mapa_screen()
            Exit Sub
        End If
        If e.Delta < 0 Then
            get_map_poza(e.X, e.Y)
            mxx1 = got_map_xx
            myy1 = got_map_yy
            mxx1 -= pview_x
            myy1 -= pview_y
            zoomout()
            get_map_poza(e.X, e.Y)
            ppx2 = got_map_xx
            ppy2 = got_map_yy
            ppx2 -= pview_x
            ppy2 -= pview_y
            mxx1 = ppx2 - mxx1
            myy1 = ppy2 - myy1
            pview_x -= mxx1
            pview_y -= myy1
            disp_mapa_screen()
            Exit Sub
        End If
    End Sub
    Private Sub clear_nappa()
        laynam_lab.Text = ""
        layaci_lab.Text = ""
        laycol_lab.BackColor = Color.White
    End Sub
    ''' <summary>
    ''' Shows the selected layer's name, its CAD colour number and its display colour. Nothing is
    ''' shown while ig_dlayarr is set or when no layer is selected.
    ''' </summary>
    Private Sub dsp_laya_info()
        clear_nappa()
        If ig_dlayarr Then Exit Sub
        If laya_cb.SelectedIndex < 0 Then Exit Sub
        laynam_lab.Text = nlayers(laya_cb.SelectedIndex)
        layaci_lab.Text = nlayers_cadcol(laya_cb.SelectedIndex)
        laycol_lab.BackColor = Color.FromArgb(nlayers_prgcol(laya_cb.SelectedIndex))
    End Sub
    ''' <summary>
    ''' Compares the stored visibility of the selected layer with its check box. Turning a layer on
    ''' flags a change. Turning it off flags a change and clears the selection.
    ''' </summary>
    Private Sub laya_cb_SelectedIndexChanged(sender As Object, e As EventArgs) Handles laya_cb.SelectedIndexChanged
        clear_nappa()
        If ig_dlayarr Then Exit Sub
        editlay_pana.Enabled = False
        If laya_cb.SelectedIndex < 0 Then Exit Sub
        current_nlayers = laya_cb.SelectedIndex
        editlay_pana.Enabled = True
        If nlayers_stata(laya_cb.SelectedIndex) = False Then
            nlayers_stata(laya_cb.SelectedIndex) = laya_cb.GetItemChecked(laya_cb.SelectedIndex)
            If nlayers_stata(laya_cb.SelectedIndex) Then mapa_changes = True
        Else
            nlayers_stata(laya_cb.SelectedIndex) = laya_cb.GetItemChecked(laya_cb.SelectedIndex)
            If nlayers_stata(laya_cb.SelectedIndex) = False Then
                mapa_changes = True
                ' Setting SelectedIndex to -1 raises this event again; ig_dlayarr makes that
                ' nested call return at once, before it can touch nlayers_stata.
                ig_dlayarr = True
                current_nlayers = -1
                laya_cb.SelectedIndex = -1
                ig_dlayarr = False
            End If
        End If
        disp_mapa_screen()
        dsp_laya_info()
    End Sub
    ''' <summary>
    ''' When there are unsaved changes and do_yesno_box returns False, a save is tried. If that save
    ''' fails, the close is cancelled.
    ''' </summary>
    Private Sub dxf_form_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        current_nlayers = -1
        lipstat = New Boolean() {0}
        If mapa_changes Then
            If do_yesno_box("changes_smp", "") = False Then
                If save_system_map() = False Then
                    e.Cancel = True
                    Exit Sub
                End If
            End If
        End If
        ig_mapar = True
        boun_boxx_dspit = False
        boun_boxx_markit = False
        boun_box = False
        mapa_changes = False
        ' With a system map path the status 345 and the four paths are written. With no path,
        ' reset_REG runs instead.
        If dbase_map_pathh <> "" Then
            SAVE_map_interface_REG_statuss(345)
            SAVE_map_interface_REG_dbase_map_pathh(dbase_map_pathh)
            SAVE_map_interface_REG_database_LIVE_Npath(database_LIVE_Npath)
            SAVE_map_interface_REG_default_database_pathh(default_database_pathh)
            SAVE_map_interface_REG_loaded_dxf_pathh(loaded_dxf_pathh)
        Else
            reset_REG()
        End If
    End Sub
    Private Sub dxf_form_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        ' Escape only sets abort_dxf_conv, a flag for a conversion in progress; the form takes
        ' focus during a DXF load so this handler still gets the key.
        If e.KeyCode = Keys.Escape Then abort_dxf_conv = True
    End Sub
    Private Function get_aci_from_shp_layerdesc(kiv As String) As Short
        ' Translates shape file layerdesc as closely as possible towards
        ' existing cad colours
        kiv = kiv.ToUpper
        ' The tests run in order and the first match wins, so "RAILWAY_LINE" gives 2, not 7, and
        ' "WATER_POINT" gives 5, not 1. A name that matches none gives 7.
        If kiv.Contains("WOOD") Then Return 3
        If kiv.Contains("ROAD") Then Return 7
        If kiv.Contains("LAND") Then Return 22
        If kiv.Contains("BUILDING") Then Return 8
        If kiv.Contains("TREE") Then Return 3
        If kiv.Contains("NATURAL") Then Return 3
        If kiv.Contains("WATER") Then Return 5
        If kiv.Contains("SEA") Then Return 5
        If kiv.Contains("RIVER") Then Return 5
        If kiv.Contains("PLACE") Then Return 1
        If kiv.Contains("RAILWAY") Then Return 2
        If kiv.Contains("HEIGHT") Then Return 30
        If kiv.Contains("TIDAL") Then Return 5
        If kiv.Contains("SHORE") Then Return 5
        If kiv.Contains("SDMIN") Then Return 4
        If kiv.Contains("LINE") Then Return 7
        If kiv.Contains("POINT") Then Return 1
        If kiv.Contains("POLYGON") Then Return 8
        If kiv.Contains("PGON") Then Return 8
        Return 7
    End Function
    Private Sub dxf_form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Every message is built with nl, which nothing else sets in this program.
        nl = vbCrLf
        ' ig_konts stays True until the stored map has loaded.
        coord_lab.Text = ""
        setup_cadcolss()
        Me.Text = "Map Control Interface  v" & DXF_CONVERT_VERSION
        sendscrmess("")
        boun_box = False
        dxf_mod_moda = 0
        ig_konts = True
        clear_nappa()
        rmi_REG_statuss = 0
        rmi_REG_statuss = read_map_interface_REG_statuss()
        MR_system_work_path = READ_map_interface_REG_system_work_path()
        ' The four stored paths are read back only for status 101 or 102; any other status leaves
        ' them as they are.
        If rmi_REG_statuss = 101 Or rmi_REG_statuss = 102 Then
            dbase_map_pathh = READ_map_interface_REG_dbase_map_pathh()
            database_LIVE_Npath = READ_map_interface_REG_database_LIVE_Npath()
            default_database_pathh = READ_map_interface_REG_default_database_pathh()
            loaded_dxf_pathh = READ_map_interface_REG_loaded_dxf_pathh()
        End If
        ' reset_REG runs after the stored values have been read, whatever the status.
        reset_REG()
        If dbase_map_pathh <> "" Then
            loadsystmap(dbase_map_pathh)
        End If
        ig_konts = False
        ' The view is fitted and ig_mapar cleared before the first redraw.
        dsp_alls(dxf_map_x1, dxf_map_y1, dxf_map_x2, dxf_map_y2)
        ig_mapar = False
        disp_mapa_screen()
        load_layaz()
        update_stats()
    End Sub
    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles erase_is_but.Click
        If boun_box Then
            ' Answering No turns the box tool off and redraws without erasing anything.
            If MsgBox("Erase ALL Items INSIDE Box?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then dxf_mod_moda = 0 : disp_mapa_screen() : Exit Sub
            erase_inside_box()
            update_stats()
            sendscrmess("")
            mapa_changes = True
            disp_mapa_screen()
        Else
            ' With no bounding box the button only turns the box tool off.
            dxf_mod_moda = 0
        End If
    End Sub
    Private Sub erase_inside_box()
        lock_unlock_for_dxfmap(False, True)
        deselect_laya()
        ' ReDim with upper bound lipoo_total gives lipstat lipoo_total+1 flags. The redraw between
        ' the two mod_the_stat_array calls runs with the marking flags set, and after that the
        ' flags are cleared and lipstat shrinks back to one element.
        ReDim lipstat(lipoo_total)
        mod_the_stat_array(0)
        boun_boxx_markit = True
        boun_boxx_dspit = True
        disp_mapa_screen()
        mod_the_stat_array(2)
        boun_boxx_markit = False
        boun_boxx_dspit = False
        lipstat = New Boolean() {0}
        dxf_mod_moda = 0
        ' After erasing, empty entries are removed, the stacks are tidied, and the extents and
        ' layer list are rebuilt in that order. If no entities remain, the form drops to the
        ' no-map state.
        remove_empty_post_conversion()
        cleanup_xyr_stak_post_conversionn()
        update_text_stack()
        set_dxf_limits_post_conversion()
        load_layaz()
        lock_unlock_for_dxfmap(True, True)
        If lipoo_total = 0 Then reset_to_no_mapp()
    End Sub
    ''' <summary>
    ''' Case-insensitive linear search over the first total_nlayers names. It returns the index of
    ''' the first match, or -1 when there is none or there are no layers.
    ''' </summary>
    Private Function is_layer_name_used(ij As String) As Short
        If total_nlayers = 0 Then Return -1
        For g As Short = 0 To total_nlayers - 1
            If ij.ToUpper = nlayers(g).ToUpper Then Return g
        Next
        Return -1
    End Function
    Private Sub open_shape_file(typi As Byte)
        ofd.InitialDirectory = ""
        ofd.FileName = ""
        tp = "(ESRI format) Shape File"
        ofd.Title = tp
        ' typi 0 opens a new map and clears the layer count first; typi 1 merges into the current
        ' map.
        If typi = 0 Then ofd.Title = "Open " & tp
        If typi = 1 Then ofd.Title = "Merge " & tp
        ofd.Filter = "SHP Files [SHP]|*.shp"
        If ofd.ShowDialog = Windows.Forms.DialogResult.OK Then
            dxf_tc.SelectedIndex = 1
            abox_tb.Text = ""
            do_message("Converting SHP File ..." & nl)
            sendscrmess("Opening SHP File ... Please Wait.")
            lock_unlock_for_dxfmap(False, True)
            If typi = 0 Then total_nlayers = 0
            Dim kivcreat As Boolean = False
            Dim lnn As String = Path.GetFileNameWithoutExtension(ofd.FileName)
            ' The layer name comes from the file name through force_to_layer_spec. If that is
            ' empty, a numbered name is used; e.g. with 3 layers Trim turns 4 into "4", giving
            ' "AxiShp_4".
            lnn = force_to_layer_spec(lnn)
            If lnn = "" Then lnn = "AxiShp_" & Trim(total_nlayers + 1)
            Dim lay_ref As Short = is_layer_name_used(lnn)
            Dim kexist As Short
            ' A name already in use reuses that layer. Otherwise a new layer is appended with a
            ' colour guessed from its name, CHK_FM_arrayyy is called before index total_nlayers is
            ' written, and kivcreat is set so the new layer can be removed if conversion fails.
            If lay_ref < 0 Then
                Dim aci As Short = 7
                aci = get_aci_from_shp_layerdesc(lnn)
                CHK_FM_arrayyy("dxf_layers", 5, 1, False)
                nlayers(total_nlayers) = lnn
                nlayers_ltn(total_nlayers) = 0
                nlayers_stata(total_nlayers) = True
                nlayers_cadcol(total_nlayers) = aci
                nlayers_prgcol(total_nlayers) = get_col_from_cad(nlayers_cadcol(total_nlayers))
                total_nlayers += 1
                current_nlayers = total_nlayers - 1
                kivcreat = True
            Else
                current_nlayers = lay_ref
            End If
            conversion_overflow = 0

            kexist = convert_shpp(typi, ofd.FileName, 0)
            ' A conversion that returns no entities is turned into the -20 "no entities" case.
            If lipoo_total = 0 Then kexist = -20
            If kexist < 0 Then
                ' A failed import removes the layer it created. Only a failed open drops to the
                ' no-map state; a failed merge keeps the map that is already loaded.
                If kivcreat Then total_nlayers -= 1 : current_nlayers = total_nlayers - 1
                If kexist = -20 Then do_message(nl & "No entities Found - Aborting.")
                If kexist = -1 Then
                    tp = "File Error - Aborting." & nl & nl
                    tp &= "File may be in use or corrupted."
                    do_message(nl & tp)
                    MsgBox(tp, MsgBoxStyle.Critical, "File Error")
                End If
                If kexist = -9 Then
                    tp = "Conversion Error - Aborting." & nl & nl
                    tp &= "Entity type not supported." & nl
                    tp &= "Only Points, Polylines and Polygons are permitted."
                    do_message(nl & tp)
                    MsgBox(tp, MsgBoxStyle.Critical, "File Not Supported")
                End If
                If kexist = -15 Then
                    tp = "Error - Aborting." & nl & nl
                    tp &= "Entity limit exceeded." & nl
                    tp &= "Define or reduce the size of import limit box and try again."
                    do_message(nl & tp)
                    MsgBox(tp, MsgBoxStyle.Critical, "Merge File Error")
                End If
                lock_unlock_for_dxfmap(True, True)
                sendscrmess("")
                If typi = 0 Then
                    reset_to_no_mapp()
                End If
                Exit Sub
            Else
                ' A nonzero conversion_overflow means the import succeeded but was thinned, so the
                ' user is warned and told how to get full detail.
                If conversion_overflow <> 0 Then
                    tp = "The shape file contains  " & format_number_into_thousands_no_decimal(conversion_overflow) & "  entities which is to high for the system to process and display in a usable state." & nl & nl
                    tp &= "The map has subsequently been THINNED to show just an approximation!" & nl & nl
                    tp &= "Use the bounding tool to define the actual required area within the map and then RELOAD the same file to obtain complete entities within the selected area." & nl & nl
                    tp &= "If required, additional related shape files can then be MERGED, using the same bounding area." & nl
                    MsgBox(tp, vbExclamation, "Incomplete File Map")
                End If
                If removed_small_length_lines <> 0 Then
                    do_message("Removed " & removed_small_length_lines & " small length lines.")
                End If
                do_message(nl & "Counting entities...")
                do_message(countup_ents_post_conversion() & nl)
                loaded_shp_path = ofd.FileName
                loaded_dxf_pathh = ""
                set_dxf_limits_post_conversion()
                current_nlayers = -1
                map_dxf_statass = True
                do_message("Calculating Units ...")
                ' Passing True fixes the units factor at 1, so shape imports never run the
                ' guesses.
                set_map_units(True)
                tp = nl
                tp &= "Map Width: " & Math.Round(dxf_map_x2 - dxf_map_x1, 1) & nl
                tp &= "Map Height: " & Math.Round(dxf_map_y2 - dxf_map_y1, 1)
                do_message(tp)
                current_nlayers = -1
                load_layaz()
                update_stats()
                mapa_changes = True
                do_message("SHP Import Complete.")
                lock_unlock_for_dxfmap(True, True)
                dsp_alls(dxf_map_x1, dxf_map_y1, dxf_map_x2, dxf_map_y2)
                sendscrmess("")
                disp_mapa_screen()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Picks map_units_factor, 1 for metres or 1000 for millimetres. The first rule that holds
    ''' wins: forced, largest extent under 10000, then the text, circle and line tests in that
    ''' order, and 1000 if none hold. E.g. extents of 25000 by 8000 skip the size rule and go on to
    ''' the text tests.
    ''' </summary>
    Private Sub set_map_units(ByVal ftm As Boolean)
        ' Arbitary to a degree and not fully complete 
        ' If this function says it was unable to accurately determine whether the map was plotted in meters or  
        ' millimeters, we will be relying on the users memory when reloading the map at a later stage / date.
        ' In most cases where this is not available, they will likely get the wrong scale when viewing the text
        ' in this case the best way is actually to obtain a copy of the original file and reload it from scratch
        ' obviously no good if the original file has been lost.
        Dim yu As Double
        Dim kutt As Boolean
        If ftm = True Then map_units_factor = 1 : GoTo jumpy
        kutt = False
        yu = dxf_map_x2 - dxf_map_x1
        If yu < (dxf_map_y2 - dxf_map_y1) Then yu = (dxf_map_y2 - dxf_map_y1)
        If yu < 10000 Then
            map_units_factor = 1
            do_message("Extents #: " & Math.Round(yu, 2))
            GoTo jumpy
        End If
        If anak_text_MOREpercy() Then
            map_units_factor = 1000
            GoTo jumpy
        End If
        If anak_text_LESSpercy() Then
            map_units_factor = 1
            GoTo jumpy
        End If
        If anak_circles_percyy() Then
            map_units_factor = 1000
            GoTo jumpy
        End If
        ' A drawing that passes both line tests is still set to metres, but kutt makes it warn the
        ' user to set the units by hand.
        If anak_lines_percy_less_than_75() Then
            If anak_lines_percy_more_than_1000() Then
                kutt = True
            End If
            map_units_factor = 1
            GoTo jumpy
        End If
        map_units_factor = 1000
        do_message("Default #")
jumpy:
        If map_units_factor = 1 Then
            do_message("Units set to Meters.")
        Else
            do_message("Units set to MM.")
        End If
        If kutt = True Then
            do_message("Units Discrepancy")
            do_msgboz("Unable to determine whether m or mm. You need to check the plan and go to Map Settings and manually set the units.", "", 1, "Map Units")
        End If
    End Sub
    Private Sub update_stats()

        ' Disables every control first, then enables them by state: a loaded map enables saving
        ' and the context menu, and the erase buttons also need a bounding box.
        db_but.Enabled = False
        ctxm_msf.Enabled = False
        erase_is_but.Enabled = False
        erase_os_but.Enabled = False
        alert_lab.Visible = False
        If lipoo_total = 0 Then GoTo skipsum
        ctxm_msf.Enabled = True
        db_but.Enabled = True
        If boun_box Then
            alert_lab.Visible = True
            alert_lab.Text = "SHP Limits Active"
            erase_is_but.Enabled = True
            erase_os_but.Enabled = True
        End If
skipsum:
        ' The zoom panel follows its check box even when no map is loaded.
        zoom_pana.Visible = szc_cb.Checked
    End Sub
    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        If lipoo_total = 0 Then Exit Sub
        abox_tb.Text = ""
        sendscrmess("Save System Map ... Please Wait.")
        do_message("Saving BrareVia Map File..." & nl)
        ' The result of save_system_map is not checked here; the messages are the same either way.
        save_system_map()
        deselect_laya()
        do_message("Completed.")
        sendscrmess("")
    End Sub
    ''' <summary>
    ''' Adds ".axm" to the suggested name only when it is not empty. It returns the saved path, or
    ''' an empty string when the user cancels or save_true_mapdata fails.
    ''' </summary>
    Friend Function save_mapparr(ByVal sugg_fname As String) As String
        sfd.Title = "Save as BrareVia/ArborShadow System Map File"
        tp = Trim(sugg_fname)
        If tp <> "" Then tp &= ".axm"
        sfd.FileName = tp
        If database_LIVE_Npath <> "" Then sfd.InitialDirectory = IO.Path.GetDirectoryName(database_LIVE_Npath)
        sfd.Filter = "Map Files (*.axm)|*.axm"
        If sfd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return ""
        If save_true_mapdata(sfd.FileName) Then Return sfd.FileName
        Return ""
    End Function
    Friend Function start_load_map() As String
        'returns the pathway of the map file to be loaded
        ofd.FileName = ""
        ofd.Title = "Load System Map File"
        ' When a live database path exists, the dialog opens on its folder with that file already
        ' selected. Cancelling returns an empty string.
        If database_LIVE_Npath <> "" Then
            ofd.FileName = Path.GetFileName(database_LIVE_Npath)
            ofd.InitialDirectory = System.IO.Path.GetDirectoryName(database_LIVE_Npath)
        End If
        ofd.Filter = "Map Files (*.axm)|*.axm"
        If ofd.ShowDialog = Windows.Forms.DialogResult.Cancel Then Return ""
        Return ofd.FileName
    End Function

End Class
