' Event handlers and helpers for the map screen: loading a saved map, zooming, choosing layer
' colours and visibility, erasing entities outside a drawn box, by layer or all text, turning
' polylines into circles, and exporting to CSV or DXF. They share per-entity arrays indexed 0 to
' lipoo_total - 1: lipkode holds the kind code (63 text, 10 circle, 29 polyline), liplayy the
' layer, and lipodixx the start slot in lipod_xy_stak. Each edit sets lipkode to 0 on the entities
' to drop, then calls remove_empty_post_conversion, then either reset_to_no_mapp when nothing is
' left or the rebuild calls in a fixed order. mapa_changes marks unsaved work and is checked
' before another map replaces the current one.
Imports System.IO

Partial Friend Class dxf_form
    Inherits System.Windows.Forms.Form

    Private Function save_system_map() As Boolean

        ' tp is not declared here, so it is a shared variable and other code reading it sees the
        ' name chosen below.
        tp = ""
        If loaded_dxf_pathh <> "" Then
            tp = Path.GetFileNameWithoutExtension(loaded_dxf_pathh)
        End If
        ' The shape file name is assigned second, so it wins when both import paths are set; the
        ' saved map's name is used only when neither is set.
        If loaded_shp_path <> "" Then
            tp = Path.GetFileNameWithoutExtension(loaded_shp_path)
        End If
        If tp = "" Then
            If dbase_map_pathh <> "" Then
                tp = Path.GetFileNameWithoutExtension(dbase_map_pathh)
            End If
        End If

        ' save_mapparr receives the suggested base name and returns the path it saved to; an empty
        ' result leaves the title, dbase_map_pathh and mapa_changes unchanged and makes the
        ' function return False.
        tp = save_mapparr(tp)
        If tp <> "" Then
            Me.Text = tp
            dbase_map_pathh = tp
            mapa_changes = False
            save_system_map = True
        Else
            save_system_map = False
        End If

    End Function

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click


        deselect_laya()
        ' Both import paths are cleared, so a later save_system_map names the file after the
        ' loaded map, not an earlier import.
        loaded_dxf_pathh = ""
        loaded_shp_path = ""
        boun_box = False
        Dim jub As String = start_load_map()
        If jub <> "" Then loadsystmap(jub)

    End Sub

    ''' <summary>
    ''' Loads a saved map file and rebuilds the screen: layer list, statistics, entity counts, map
    ''' limits, a view of the whole extent and the grid origin.
    ''' </summary>
    Private Sub loadsystmap(jub As String)


        boun_box = False
        dxf_tc.SelectedIndex = 1
        abox_tb.Text = ""
        current_nlayers = -1
        sendscrmess("Loading BrareVia Map ... Please Wait.")
        ' Controls are locked only for the load and unlocked before the result is checked, so a
        ' failed load still leaves the form usable.
        lock_unlock_for_dxfmap(False, True)
        ' load_true_maparr reports the file format: below 0 means the load failed, 0 the early
        ' single-layer format and 1 the V1.08 format.
        Dim jjm As Short = Form1.load_true_maparr(jub)
        sendscrmess("")
        lock_unlock_for_dxfmap(True, True)
        If jjm < 0 Then
            Exit Sub
        End If
        do_message("Opening BrareVia Map File...")

        If jjm = 0 Then
            do_message("Early pre V1.08 format.")
            do_message("Single Layer.")
        End If
        If jjm = 1 Then do_message("V1.08 format.")
        Me.Text = jub
        dbase_map_pathh = jub
        mapa_changes = False
        load_layaz()
        update_stats()
        countup_ents_post_conversion()
        set_dxf_limits_post_conversion()
        dsp_alls(dxf_map_x1, dxf_map_y1, dxf_map_x2, dxf_map_y2)
        do_message(nl & "Completed.")
        set_grid_to_0_0()
        disp_mapa_screen()

    End Sub

    Private Sub Button22_Click(sender As Object, e As EventArgs) Handles Button22.Click

        If lipoo_total = 0 Then Exit Sub
        ' Passing the whole map limits to dsp_alls sets the view back to the full extent before
        ' the redraw.
        dsp_alls(dxf_map_x1, dxf_map_y1, dxf_map_x2, dxf_map_y2)
        disp_mapa_screen()

    End Sub

    Private Sub laycol_lab_Click(sender As Object, e As EventArgs) Handles laycol_lab.Click
        do_lik()
    End Sub

    ''' <summary>
    ''' Shared by the colour swatch and the colour index label, so clicking either edits the
    ''' selected layer's colour.
    ''' </summary>
    Private Sub do_lik()
        If laya_cb.SelectedIndex < 0 Then Exit Sub
        ' sikkk fills the two labels; when it returns False the layer's colours and mapa_changes
        ' stay as they were.
        If sikkk(False, laycol_lab, layaci_lab) = False Then Exit Sub
        ' Each layer keeps two colours: the numeric CAD colour index taken from the index label,
        ' and the screen colour as its ARGB integer written as text.
        nlayers_cadcol(laya_cb.SelectedIndex) = Val(layaci_lab.Text)
        nlayers_prgcol(laya_cb.SelectedIndex) = laycol_lab.BackColor.ToArgb.ToString
        mapa_changes = True
        disp_mapa_screen()
        dsp_laya_info()
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles erase_os_but.Click

        If boun_box = False Then
            ' dxf_mod_moda is set back to 0 on every exit, so the box-drawing mode ends whether
            ' the erase runs or not.
            dxf_mod_moda = 0 : Exit Sub
        End If
        If MsgBox("Erase ALL Items Outside Box?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then
            dxf_mod_moda = 0 : disp_mapa_screen() : Exit Sub
        End If
        lock_unlock_for_dxfmap(False, True)
        deselect_laya()
        ' lipstat gets one slot for each entity; mod_the_stat_array(0) runs before the draw with
        ' boun_boxx_markit set and mod_the_stat_array(4) after it, and the array is shrunk back
        ' once both flags are cleared.
        ReDim lipstat(lipoo_total)
        mod_the_stat_array(0)
        boun_boxx_markit = True : boun_boxx_dspit = True
        disp_mapa_screen()
        mod_the_stat_array(4)
        boun_boxx_markit = False : boun_boxx_dspit = False
        ReDim lipstat(0)
        dxf_mod_moda = 0
        remove_empty_post_conversion()
        cleanup_xyr_stak_post_conversionn()
        update_text_stack()
        set_dxf_limits_post_conversion()
        load_layaz()
        lock_unlock_for_dxfmap(True, True)
        ' Erasing everything outside the box can leave no entities, in which case the screen is
        ' reset to the no-map state.
        If lipoo_total = 0 Then
            reset_to_no_mapp()
            Exit Sub
        End If
        update_stats()
        sendscrmess("")
        mapa_changes = True
        disp_mapa_screen()

    End Sub

    Private Sub szc_cb_CheckedChanged(sender As Object, e As EventArgs) Handles szc_cb.CheckedChanged
        update_stats()
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles db_but.Click

        deselect_laya()
        If lipoo_total = 0 Then Exit Sub
        ' Mode 800 starts box drawing; boun_box is cleared, so erase_os_but does nothing until a
        ' new box is drawn.
        dxf_mod_moda = 800
        boun_box = False
        sendscrmess("Draw box with mouse [click down...drag...release].")
        update_stats()

    End Sub

    Private Sub layaci_lab_Click(sender As Object, e As EventArgs) Handles layaci_lab.Click
        do_lik()
    End Sub

    Private Sub spb_SizeChanged(sender As Object, e As EventArgs) Handles spb.SizeChanged
        disp_mapa_screen()
    End Sub

    Private Sub Button20_Click(sender As Object, e As EventArgs) Handles Button20.Click
        If lipoo_total = 0 Then Exit Sub
        zoomin()
        disp_mapa_screen()
    End Sub

    Private Sub Button21_Click(sender As Object, e As EventArgs) Handles Button21.Click
        If lipoo_total = 0 Then Exit Sub
        zoomout()
        disp_mapa_screen()
    End Sub

    Private Sub deselect_laya()

        laya_cb.SelectedIndex = -1
        current_nlayers = -1
    End Sub

    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click

        deselect_laya()
        disp_mapa_screen()
        dsp_laya_info()

    End Sub

    Private Sub Button2_Click_1(sender As Object, e As EventArgs) Handles Button2.Click
        reset_bounbox()
    End Sub

    Private Sub reset_bounbox()

        boun_box = False
        boun_boxx_markit = False
        ReDim lipstat(0)
        update_stats()
        sendscrmess("")
        disp_mapa_screen()

    End Sub

    Private Sub Button10_Click_1(sender As Object, e As EventArgs) Handles Button10.Click


        If lipoo_total = 0 Then Exit Sub
        If MsgBox("Erase ALL Text Entities?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        deselect_laya()
        For i As Integer = 0 To lipoo_total - 1
            ' Text entities are zeroed here and the text store is emptied below, so
            ' remove_empty_post_conversion drops them along with their strings.
            If lipkode(i) = 63 Then lipkode(i) = 0
        Next i

        ReDim lipod_texti(0)
        lipoo_text_total = 0
        remove_empty_post_conversion()
        If lipoo_total = 0 Then
            reset_to_no_mapp() : Exit Sub
        End If
        cleanup_xyr_stak_post_conversionn()
        set_dxf_limits_post_conversion()
        load_layaz()
        update_stats()
        sendscrmess("")
        mapa_changes = True
        disp_mapa_screen()

    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click

        ' makecsv returns an empty string both when no layer is selected and when no entity of
        ' that layer found a label, and either case shows Export Error.
        Dim tp As String = makecsv()
        If tp = "" Then
            MsgBox("Export Error") : Exit Sub
        End If
        set_clipboard_text(tp, True, "")

    End Sub

    ''' <summary>
    ''' Builds one line for each entity on the selected layer from labels found on other visible
    ''' layers; a text entity whose second point is at exactly 7 in x and 0.5 in y from the entity's
    ''' first point gives the first field, and one at 7 and 1 the second.
    ''' </summary>
    Private Function makecsv() As String

        ' Fields are joined with "*"; both labels found gives "A12*Pump", but with the first
        ' missing the line is just "Pump", and with none the entity adds no line.
        Dim ffx As String = "*"
        If current_nlayers < 0 Then Return ("")
        Dim tyout As String = ""
        Dim i1, i2 As Integer
        Dim dlang As String

        If lipoo_total = 0 Then GoTo kko
        For i1 = 0 To lipoo_total - 1
            dlang = ""
            If liplayy(i1) <> current_nlayers Then  'check correct layer
                GoTo gohhm
            End If
            If lipkode(i1) = 10 AndAlso dlang <> "" Then dlang = dlang & ffx
            tp = ""
            For i2 = 0 To lipoo_total - 1
                If i2 = i1 Then GoTo nucko2
                If liplayy(i2) = current_nlayers Then GoTo nucko2 'check different layer
                If nlayers_stata(liplayy(i2)) = False Then GoTo nucko2 'don't check if layer off
                If lipkode(i2) <> 63 Then GoTo nucko2
                xx1 = lipod_xy_stak(0, lipodixx(i1) + 1) : yy1 = lipod_xy_stak(1, lipodixx(i1) + 1)
                xx2 = lipod_xy_stak(0, lipodixx(i2) + 2) : yy2 = lipod_xy_stak(1, lipodixx(i2) + 2)
                xx1 = Math.Abs(xx2 - xx1) : yy1 = Math.Abs(yy2 - yy1)
                ' The text's string is found through the index kept in row 0 of its first point.
                ' Example: entity point (100, 50) and text point (107, 50.5) match, because
                ' equality is exact, and (107, 50.4) does not.
                If xx1 = 7 And yy1 = 0.5 Then tp = lipod_texti(lipod_xy_stak(0, lipodixx(i2) + 1)) : Exit For
nucko2:     Next i2
            If dlang <> "" Then dlang = dlang & ffx
            dlang = dlang & tp
            tp = ""
            For i2 = 0 To lipoo_total - 1
                If i2 = i1 Then GoTo nucko3
                If liplayy(i2) = current_nlayers Then GoTo nucko3 'check different layer
                If nlayers_stata(liplayy(i2)) = False Then GoTo nucko3 'don't check if layer off
                If lipkode(i2) <> 63 Then GoTo nucko3
                xx1 = lipod_xy_stak(0, lipodixx(i1) + 1) : yy1 = lipod_xy_stak(1, lipodixx(i1) + 1)
                xx2 = lipod_xy_stak(0, lipodixx(i2) + 2) : yy2 = lipod_xy_stak(1, lipodixx(i2) + 2)
                xx1 = Math.Abs(xx2 - xx1) : yy1 = Math.Abs(yy2 - yy1)
                If xx1 = 7 And yy1 = 1 Then tp = lipod_texti(lipod_xy_stak(0, lipodixx(i2) + 1)) : Exit For
nucko3:     Next i2
            If dlang <> "" Then dlang = dlang & ffx
            dlang = dlang & tp
gohhm:      If dlang <> "" Then tyout = tyout & dlang & nl
        Next i1
kko:    Return (tyout)

    End Function

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        setlayz(True)
    End Sub

    ''' <summary>
    ''' Sets every layer's visibility flag to mug; makecsv skips labels on layers that are off. The
    ''' selected layer is cleared first.
    ''' </summary>
    Private Sub setlayz(mug As Boolean)

        laya_cb.SelectedIndex = -1
        current_nlayers = -1
        If total_nlayers <> 0 Then
            For i As Integer = 0 To total_nlayers - 1
                nlayers_stata(i) = mug
            Next i
        End If
        load_layaz()
        disp_mapa_screen()
        dsp_laya_info()

    End Sub

    Private Sub Button14_Click(sender As Object, e As EventArgs) Handles Button14.Click
        setlayz(False)
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs) Handles Label1.Click
        helpme("mset_col_scol")
    End Sub

    Private Sub Label44_Click(sender As Object, e As EventArgs) Handles Label44.Click
        helpme("mset_col_acol")
    End Sub

    Private Sub Button15_Click_1(sender As Object, e As EventArgs) Handles Button15.Click
        dxf_map_menu.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub reset_to_no_mapp()

        map_dxf_statass = False
        dbase_map_pathh = ""
        reset_dxf_countz()
        total_nlayers = 0
        ' chk_array with "lipodk" resets the entity arrays, and the later calls then rebuild the
        ' layer list, statistics and display for an empty map.
        chk_array("lipodk", 0, -1, True)
        boun_box = False
        dxf_tc.SelectedIndex = 1
        deselect_laya()
        load_layaz()
        update_stats()
        countup_ents_post_conversion()
        do_message(nl & "Map Removed.")
        sendscrmess("")
        update_stats()
        disp_mapa_screen()

    End Sub

    Private Sub Button16_Click(sender As Object, e As EventArgs) Handles Button16.Click
        abox_tb.Text = ""
    End Sub

    Private Sub Button17_Click(sender As Object, e As EventArgs) Handles Button17.Click
        abox_tb.Text = "" : do_message(get_map_statz(False))
    End Sub

    Private Sub UnloadMapToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UnloadMapToolStripMenuItem.Click

        ' do_yesno_box returning False keeps the map with its unsaved changes; otherwise both
        ' change flags are cleared before the reset.
        If mapa_changes AndAlso do_yesno_box("changes_smp", "") = False Then Exit Sub
        changez_map = False
        mapa_changes = False
        reset_to_no_mapp()

    End Sub

    Private Sub LoadShapeFileshpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles LoadShapeFileshpToolStripMenuItem.Click

        If mapa_changes AndAlso do_yesno_box("changes_smp", "") = False Then Exit Sub
        open_shape_file(0)

    End Sub

    Private Sub MergeShapeFileshpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ctxm_msf.Click
        ' Unlike loading with argument 0, this asks nothing about unsaved changes first.
        open_shape_file(1)
    End Sub

    Private Sub Button3_Click_1(sender As Object, e As EventArgs) Handles Button3.Click
        helpme("io_dx")
    End Sub

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        helpme("io_shp")
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        helpme("io_optm")
    End Sub

    Private Sub Label7_Click(sender As Object, e As EventArgs) Handles Label7.Click
        helpme("di_dbb")
    End Sub

    Private Sub OpenDXFMapFileToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenDXFMapFileToolStripMenuItem.Click
        open_dxf()
    End Sub

    Private Sub open_dxf()

        If mapa_changes = True Then
            If do_yesno_box("changes_smp", "") = False Then Exit Sub
        End If
        open_a_dxf()


    End Sub

    Private Sub RemoveLayerEntitiesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveLayerEntitiesToolStripMenuItem.Click

        If current_nlayers < 0 Then Exit Sub
        If lipoo_total = 0 Then Exit Sub
        If MsgBox("Erase ALL Entities which Use This Layer?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        For i As Integer = 0 To lipoo_total - 1
            ' Every entity on the selected layer is marked with code 0 and removed by
            ' remove_empty_post_conversion.
            If current_nlayers <> liplayy(i) Then GoTo nuc
            lipkode(i) = 0
nuc:    Next i
        remove_empty_post_conversion()
        If lipoo_total = 0 Then
            reset_to_no_mapp() : Exit Sub
        End If
        cleanup_xyr_stak_post_conversionn()
        update_text_stack()
        set_dxf_limits_post_conversion()
        load_layaz()
        update_stats()
        sendscrmess("")
        mapa_changes = True
        disp_mapa_screen()

    End Sub

    Private Sub Button1_Click_1(sender As Object, e As EventArgs) Handles Button1.Click
        If laya_cb.SelectedIndex < 0 Then Exit Sub
        dxf_map_layer_menu.Show(Cursor.Position.X, Cursor.Position.Y)
    End Sub

    Private Sub ConvertPolylinesIntoCirclesToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ConvertPolylinesIntoCirclesToolStripMenuItem.Click


        If current_nlayers < 0 Then Exit Sub
        If lipoo_total = 0 Then Exit Sub
        If MsgBox("Convert all multi-segment Polylines using this layer into circles using the polyline vertice limits to calculate diameter/centre point?", MsgBoxStyle.YesNo) = MsgBoxResult.No Then Exit Sub
        Dim i, i2, tp2 As Integer
        For i = 0 To lipoo_total - 1
            If current_nlayers <> liplayy(i) Then GoTo nuc
            If lipkode(i) <> 29 Then GoTo nuc
            ' For a polyline, row 0 of its first slot holds the vertex count and the vertices
            ' follow it; lines with two or fewer vertices are left alone.
            tp2 = lipod_xy_stak(0, lipodixx(i))
            If tp2 <= 2 Then GoTo nuc
            For i2 = 0 To tp2 - 1
                ' The first vertex seeds both corners of the bounding box and later vertices widen
                ' it.
                If i2 <> 0 Then GoTo entt
                xx1 = lipod_xy_stak(0, lipodixx(i) + i2 + 1)
                xx2 = xx1
                yy1 = lipod_xy_stak(1, lipodixx(i) + i2 + 1)
                yy2 = yy1
                GoTo entkk
entt:           If lipod_xy_stak(0, lipodixx(i) + i2 + 1) < xx1 Then xx1 = lipod_xy_stak(0, lipodixx(i) + i2 + 1)
                If lipod_xy_stak(0, lipodixx(i) + i2 + 1) > xx2 Then xx2 = lipod_xy_stak(0, lipodixx(i) + i2 + 1)
                If lipod_xy_stak(1, lipodixx(i) + i2 + 1) < yy1 Then yy1 = lipod_xy_stak(1, lipodixx(i) + i2 + 1)
                If lipod_xy_stak(1, lipodixx(i) + i2 + 1) > yy2 Then yy2 = lipod_xy_stak(1, lipodixx(i) + i2 + 1)
entkk:      Next i2
            ' The centre is the middle of the box and the diameter the mean of its width and
            ' height. Example: x from 0 to 10 and y from 0 to 6 give centre (5, 3), diameter 8,
            ' stored radius 4.
            zz1 = xx2 - xx1 : zz2 = yy2 - yy1
            xx1 = xx1 + zz1 / 2
            yy1 = yy1 + zz2 / 2
            zz1 = (zz1 + zz2) / 2
            lipkode(i) = 10
            lipod_xy_stak(0, lipodixx(i) + 1) = xx1
            lipod_xy_stak(1, lipodixx(i) + 1) = yy1
            ' In circle form, row 0 of the first slot holds the radius and the centre sits in the
            ' next slot, overwriting the first vertex.
            lipod_xy_stak(0, lipodixx(i)) = zz1 / 2
            lipod_xy_stak(1, lipodixx(i)) = 0
nuc:    Next i
        remove_empty_post_conversion()
        If lipoo_total = 0 Then
            reset_to_no_mapp() : Exit Sub
        End If
        cleanup_xyr_stak_post_conversionn()
        update_text_stack()
        set_dxf_limits_post_conversion()
        load_layaz()
        update_stats()
        sendscrmess("")
        mapa_changes = True
        disp_mapa_screen()

    End Sub

    Private Sub ExportMapAsDXFToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExportMapAsDXFToolStripMenuItem.Click

        If lipoo_total = 0 Then Exit Sub
        sfd.Title = "Save as DXF Map File"
        sfd.FileName = ""
        sfd.InitialDirectory = ""
        sfd.Filter = "DXF Files (*.dxf)|*.dxf"
        If sfd.ShowDialog = Windows.Forms.DialogResult.OK Then
            If save_map_as_dxf(sfd.FileName) = False Then MsgBox("Export Error")
        End If

    End Sub

    Private Sub Button6_Click_1(sender As Object, e As EventArgs) Handles Button6.Click
        open_dxf()
    End Sub

    Private Sub dxf_form_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Opened from the I/O screen, the form goes straight to the DXF (2011) or shape file (2012).
        If imput_gp_return = 2011 Then open_dxf()
        If imput_gp_return = 2012 Then open_shape_file(0)
    End Sub

    Private Sub dspa_all_rb_CheckedChanged(sender As Object, e As EventArgs) Handles dspa_all_rb.CheckedChanged
        ' ignore_dspar_rb is set during the redraw, so a CheckedChanged raised while
        ' disp_mapa_screen runs starts no second, nested redraw.
        If ignore_dspar_rb = True Then Exit Sub
        ignore_dspar_rb = True : disp_mapa_screen() : ignore_dspar_rb = False
    End Sub

    Private Sub dspa_sel_rb_CheckedChanged(sender As Object, e As EventArgs) Handles dspa_sel_rb.CheckedChanged
        If ignore_dspar_rb = True Then Exit Sub
        ignore_dspar_rb = True : disp_mapa_screen() : ignore_dspar_rb = False
    End Sub

End Class
