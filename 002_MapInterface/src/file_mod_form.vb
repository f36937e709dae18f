' Imports a DXF drawing into shared entity and layer arrays held on mmod, reporting progress in a
' text box through do_message. load_dxf_filee drives the work: convert_dxf fills lipoka with
' per-entity codes and layer indexes, and a fixed sequence of range checks, clean-up, copying,
' sorting and limit setting follows. The map is flagged as loaded only at the end of that
' sequence. Each abort path calls reset_arrizz, which shrinks the shared arrays back to single
' elements so no partial map stays behind. The remaining fields hold parser state, removal
' counters, bounding-box and extraction settings, and binary-read values.
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class file_mod_form
    Inherits System.Windows.Forms.Form

    Dim dxf_mod_moda As Short = -1
    Dim conversion_overflow As Integer = 0

    Friend easting As Double
    Friend northing As Double
    Friend zoner As String
    Dim easting2 As Double
    Dim northing2 As Double

    Dim q_gra As Graphics
    Dim q_bitt As Bitmap
    Dim abort_dxf_conv As Boolean = False
    Dim blocki_active As Boolean = False
    Dim block_idd As Short
    Dim block_id_xx_dps As Double = 0
    Dim block_id_y_dps As Double = 0
    Dim block_id_z_dps As Double = 0
    Dim doing_codes(1, 20) As String
    Dim doing_codes_count As Integer
    Dim doing_count As Integer
    Dim cur_target As Short
    Dim cur_layerr As Short
    Dim cur_colour As Short
    Dim cur_linetype As String
    Dim cur_linetype_codEe As Short
    Dim cur_linetypescalee As Single

    Dim ig_mapar As Boolean = True

    Dim boun_box As Boolean = False
    Dim boun_boxx_dspit As Boolean = False
    Dim boun_boxx_markit As Boolean = False
    Dim boun_box_x1 As Double
    Dim boun_box_x2 As Double
    Dim boun_box_y1 As Double
    Dim boun_box_y2 As Double
    ''' <summary>
    ''' Removal counters that load_dxf_filee reads after remove_small_size_stuff_pre_conversion,
    ''' printing a message only for the ones that are non-zero.
    ''' </summary>
    Dim removed_small_arcs As Integer
    Dim removed_small_circles As Integer
    Dim removed_small_length_lines As Integer
    Dim removed_small_length_plines As Integer
    Dim removed_small_length_psegs As Integer
    Dim removed_zero_length_lines As Integer
    Dim ellipse_extrusion_reject_count As Integer
    Dim ellipse_extrusion_convert_count As Integer
    Dim solid_extrusion_reject_count As Integer
    Dim solid_extrusion_convert_count As Integer
    Dim arc_extrusion_reject_count As Integer
    Dim arc_extrusion_convert_count As Integer
    Dim arc_explode_scale_mismatch_count As Integer

    Dim poly_dump_closedd As Boolean = False
    Dim poly_dump_type As Short
    Dim poly_dump_count As Integer = 0
    Dim poly_dump_x(0) As Double
    Dim poly_dump_y(0) As Double
    Dim poly_dump_bulge(0) As Double
    Dim poly_dump_stat(0) As Boolean
    Dim poly_dump_width(0) As Double

    Dim line_op_count As Integer
    Dim shp_output_entity_countt As Integer
    Dim doing_shp_reduce As Boolean
    Dim doing_shp_reduce_countt As Integer
    Dim doing_shp_reduce_count_reset As Integer

    Dim extract_it As Boolean = False
    Dim extract_x1 As Double
    Dim extract_x2 As Double
    Dim extract_y1 As Double
    Dim extract_y2 As Double

    Dim ignore_dspar_rb As Boolean = False

    Dim mapa_changes As Boolean = False
    Dim loaded_shp_path As String = ""

    Dim read_b1 As Byte
    Dim read_b2 As Byte
    Dim read_b3 As Byte
    Dim read_b4 As Byte
    Dim pt_arra_count As Integer = 0
    Dim pt_arra(1, 0) As Double
    Dim pti_arra_count As Integer = 0
    Dim pti_arra(0) As Integer
    Dim pti_arra_counts(0) As Integer

    Dim shp_file_code As Integer
    Dim shp_file_size As Integer
    Dim shp_file_version As Integer
    Dim shp_file_type As Integer
    Dim shp_file_bb_xmin As Double
    Dim shp_file_bb_ymin As Double
    Dim shp_file_bb_xmax As Double
    Dim shp_file_bb_ymax As Double
    Dim shp_file_bb_zmin As Double
    Dim shp_file_bb_zmax As Double
    Dim shp_file_bb_mmin As Double
    Dim shp_file_bb_mmax As Double

    Dim shp_rec_numb As Integer
    Dim shp_rec_clen As Integer
    Dim shp_rec_shptyp As Integer
    Dim shp_rec_bb_xmin As Double
    Dim shp_rec_bb_ymin As Double
    Dim shp_rec_bb_xmax As Double
    Dim shp_rec_bb_ymax As Double
    Dim shp_rec_numparts As Integer
    Dim shp_rec_numpoints As Integer

    Dim i32 As Integer
    Dim d64 As Double
    Dim br As System.IO.BinaryReader
    Dim x1_text As String = ""

    Dim x1 As Double
    Dim x2 As Double
    Dim x3 As Double
    Dim y1 As Double
    Dim y2 As Double
    Dim y3 As Double
    Dim z1 As Double
    Dim z2 As Double

    Dim load_map_stata As Boolean


    Dim ig_konts As Boolean = True
    Dim ig_dlayarr As Boolean = True
    ''' <summary>
    ''' Per-entity staging table filled during conversion. load_dxf_filee copies row 0 into
    ''' mmod.lipkode and row 1 into mmod.liplayy, then shrinks the table back to one column.
    ''' </summary>
    Dim lipoka(2, 0) As Short

    Dim xti As String
    Dim bti As String
    Dim xti_flag As Boolean
    Dim x1_flag As Boolean
    Dim x2_flag As Boolean
    Dim x3_flag As Boolean
    Dim y1_flag As Boolean
    Dim y2_flag As Boolean
    Dim y3_flag As Boolean
    Dim z1_flag As Boolean
    Dim z2_flag As Boolean
    Dim x1_textflag As Boolean
    Dim az1 As Double
    Dim az2 As Double
    Dim az3 As Double
    Dim az1_flag As Boolean
    Dim az2_flaga As Boolean
    Dim az3_flag As Boolean
    Dim az4_flag As Boolean
    Dim bt_flag As Boolean

    Private components As System.ComponentModel.IContainer

    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents UnloadMapToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents OpenDXFMapFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dxf_map_menu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents sfd As System.Windows.Forms.SaveFileDialog
    Friend WithEvents ofd As System.Windows.Forms.OpenFileDialog
    Friend WithEvents szc_cb As System.Windows.Forms.CheckBox
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents Button22 As System.Windows.Forms.Button
    Friend WithEvents coord_lab As System.Windows.Forms.Label
    Friend WithEvents alert_lab As System.Windows.Forms.Label
    Friend WithEvents messlab As System.Windows.Forms.Label
    Friend WithEvents spb As System.Windows.Forms.PictureBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button21 As System.Windows.Forms.Button
    Friend WithEvents Button20 As System.Windows.Forms.Button
    Friend WithEvents zoom_pana As System.Windows.Forms.Panel
    Friend WithEvents Panel11 As System.Windows.Forms.Panel
    Friend WithEvents top_pana As System.Windows.Forms.Panel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents okbut As System.Windows.Forms.Button

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Appends the text plus a line break to the message box. Refresh repaints the box immediately,
    ''' so messages show while the long conversion is still running on the same thread.
    ''' </summary>
    Private Sub do_message(ByVal ay As String)
        abox_tb.Text = abox_tb.Text & ay & routinez.nl
        abox_tb.Refresh()

    End Sub

    ''' <summary>
    ''' ReDim without Preserve discards the old contents, so every per-entity array and every layer
    ''' table ends up with one element. The DXF counts and total_nlayers are cleared too, leaving
    ''' nothing from a failed import.
    ''' </summary>
    Private Sub reset_arrizz()
        ReDim lipoka(2, 0)
        ReDim mmod.liplayy(0)
        ReDim mmod.lipkode(0)
        ReDim mmod.lipstat(0)
        ReDim mmod.lipodixx(0)
        ReDim mmod.lipodizz(0)
        ReDim mmod.lipod_texti(0)
        ReDim mmod.lipod_xy_stak(1, 0)
        ReDim mmod.lipod_rz_stak_data(0)
        ReDim mmod.lipod_rz_stak_idd(0)

        mmod.reset_dxf_countz()
        mmod.total_nlayers = 0
        ReDim mmod.nlayers(0)
        ReDim mmod.nlayers_ltn(0)
        ReDim mmod.nlayers_cadcol(0)
        ReDim mmod.nlayers_prgcol(0)
        ReDim mmod.nlayers_stata(0)

    End Sub

    ''' <summary>
    ''' Returns True only when every step down to the optional layer analysis has run. Each failure
    ''' sets res_v to False and jumps to dxf_err, skipping the remaining steps.
    ''' </summary>
    Private Function load_dxf_filee(ByVal cux As String) As Boolean
        Dim res_v As Boolean
        Dim i, ii As Integer
        Dim i3 As Short
        do_message("Converting DxF File ...")
        do_message("(Press ESC to abort.)" & routinez.nl)
        ' The loaded flag is cleared before conversion starts and set again only after all
        ' post-processing. An abort therefore leaves the map marked as not loaded.
        mmod.map_dxf_statass = False

        ' A negative result means the conversion failed. Codes -15, -1, -10, -11 and -13 get their
        ' own messages; any other negative code still aborts, but without a message.
        i3 = convert_dxf(cux)

        If (i3 < 0) Then
            If i3 = -15 Then
                do_message(routinez.nl & "Aborted - ESC Pressed.")
            End If
            If i3 = -1 Then
                do_message(routinez.nl & "Aborted - File Error (not found or in use.")
            End If
            ' The error text is built in pieces. For -11 it reads "DXF File is corrupted or its
            ' format is pre release 2000 and is incompatible." For -10 the "is corrupted or its"
            ' part is left out. For -13 it ends with the Asc2 wording instead.
            If i3 = -10 Or i3 = -11 Or i3 = -13 Then
                do_message(routinez.nl & "Aborted - DXF File Format incompatible or corrupted.")
                routinez.tp = "DXF File"
                If i3 = -11 Then
                    routinez.tp = routinez.tp & " is corrupted or its"
                End If
                If i3 = -13 Then
                    routinez.tp = routinez.tp & " format may be corrupted or have an incompatible Asc2 format." & routinez.nl
                Else
                    routinez.tp = routinez.tp & " format is pre release 2000 and is incompatible." & routinez.nl
                End If
                routinez.tp = routinez.tp & "To remedy this, first load the DWG file into AutoCAD and resave as a new DXF (2004-2007 for best results)."
                MsgBox(routinez.tp, MsgBoxStyle.Critical, "ERROR - Aborted: " & i3)
            End If
            reset_arrizz()
            res_v = False
            GoTo dxf_err
        End If

        ' Preserve keeps the text already collected and trims or extends the array so its upper
        ' bound equals lipoo_text_total.
        ReDim Preserve mmod.lipod_texti(mmod.lipoo_text_total)

        set_dxf_limits_pre_conversion()

        ' Block inserts are only checked when at least one entity exists.
        If mmod.lipoo_total > 0 Then
            i = remove_oor_blok_inserts_pre_conversion()
            If i <> 0 Then
                do_message("Removing " & i & " out of range Block Inserts")
            End If
        End If

        ' routinez.sx1 holds the number of entities removed for out-of-range XY values. It is
        ' compared with mmod.lipoo_total as read after the check, so a zero entity count with zero
        ' removals also satisfies the test below and aborts here.
        routinez.sx1 = chk_value_range_pre_conversion()
        If routinez.sx1 <> 0 Then
            do_message(routinez.nl & "Removed " & routinez.sx1 & " out of " & mmod.lipoo_total & " entities, due to XY values being out of double-precision value range.")
        End If

        If routinez.sx1 >= mmod.lipoo_total Then
            do_message(routinez.nl & "Aborting - All Entity XY values out of double-precision-value range.")
            do_message("To solve this, move the whole drawing on the dwg closer to origin 0,0. Convert to dxf and retry. You will need to use the modified dwg for Export later." & routinez.nl)
            reset_arrizz()
            res_v = False
            GoTo dxf_err

        End If

        do_message("Cleaning up ...")
        ' Fills the removal counters reported below. The messages give the thresholds: 0.01 for
        ' lengths and 0.001 for radii.
        remove_small_size_stuff_pre_conversion()

        If removed_small_length_psegs <> 0 Then
            do_message("Removed " & removed_small_length_psegs & " poly segments less than 0.01 length")
        End If

        If removed_small_length_plines <> 0 Then
            do_message("Removed " & removed_small_length_plines & " Polylines less than 0.01 length")
        End If
        If removed_zero_length_lines <> 0 Then
            do_message("Removed " & removed_zero_length_lines & " zero length lines.")
        End If
        If removed_small_length_lines <> 0 Then
            do_message("Removed " & removed_small_length_lines & " lines less than 0.01 length")
        End If

        If removed_small_arcs <> 0 Then
            do_message("Removed " & removed_small_arcs & " arcs less than 0.001 radius")
        End If
        If removed_small_circles <> 0 Then
            do_message("Removed " & removed_small_circles & " circles less than 0.001 radius")
        End If

        ' Dropping empty entries can bring lipoo_total to 0, which the next check catches.
        remove_empty_pre_conversionn()

        If mmod.lipoo_total = 0 Then
            do_message(routinez.nl & "Aborting - No valid entities found." & routinez.nl & "DXF may be pre-2000 version Or corrupted")
            reset_arrizz()
            res_v = False
            GoTo dxf_err

        End If

        ' The layer count is clamped to 255, and the same limit is passed to
        ' Map_routinez.CHK_FM_arrayyy under the name dxf_layers.
        If mmod.total_nlayers > 255 Then
            mmod.total_nlayers = 255
            Map_routinez.CHK_FM_arrayyy("dxf_layers", 255, -1, True)
        End If

        ' These arrays are reallocated fresh with upper bound lipoo_total; the loop below then
        ' fills indexes 0 to lipoo_total - 1 from lipoka.
        ReDim mmod.liplayy(mmod.lipoo_total)
        ReDim mmod.lipkode(mmod.lipoo_total)

        For i = 0 To mmod.lipoo_total - 1
            mmod.lipkode(i) = lipoka(0, i)
            i3 = lipoka(1, i)
            ' Layers are capped at 255 above, so a layer index over 254 falls back to layer 0
            ' rather than pointing past the layer table.
            If i3 > 254 Then
                i3 = 0
            End If
            mmod.liplayy(i) = i3
            ' For code 5 entities, the XY pair at the entity's start index is overwritten with the
            ' pair two slots later. For example, with lipodixx(i) = 40, slot 40 takes the values
            ' from slot 42.
            If mmod.lipkode(i) = 5 Then
                ii = mmod.lipodixx(i)
                mmod.lipod_xy_stak(0, ii) = mmod.lipod_xy_stak(0, ii + 2)
                mmod.lipod_xy_stak(1, ii) = mmod.lipod_xy_stak(1, ii + 2)
            End If
        Next i

        ' The staging table is no longer needed once codes and layers are copied.
        ReDim lipoka(2, 0)

        ' Runs only after codes and layers are final, because the loop above changes the XY stack
        ' for code 5 entities.
        cleanup_xyr_stak_post_conversionn()

        do_message("Counting entities...")
        ' countup_ents_post_conversion returns the summary text that is printed.
        do_message(mmod.countup_ents_post_conversion)

        do_message("Optimising Entities...")
        sort_post_conversion()

        ' Limits are recalculated after sorting. The reported size is then rounded to one decimal:
        ' x1 = 100 and x2 = 1234.56 give a width of 1134.6.
        set_dxf_limits_post_conversion()

        ' The map becomes flagged as loaded only here, after every check and clean-up step has
        ' passed.
        mmod.map_dxf_statass = True
        routinez.tp = routinez.nl
        routinez.tp = routinez.tp & "Map Width:  " & Math.Round(mmod.dxf_map_x2 - mmod.dxf_map_x1, 1) & routinez.nl
        routinez.tp = routinez.tp & "Map Height: " & Math.Round(mmod.dxf_map_y2 - mmod.dxf_map_y1, 1)
        do_message(routinez.tp)

        update_text_stack()

        do_message("")
        do_message("Calculating Units ...")
        set_map_units(False)

        do_message(routinez.nl & "DXF Import Complete.")

        ' Layer analysis is optional and runs only after the import is already complete and
        ' flagged.
        If mmod.opt_dxf = True Then
            ana_layers_for_optimize()
        End If

        res_v = True

' All abort paths and the normal path meet here, so the function result is assigned in one place.
dxf_err:

        load_dxf_filee = res_v
    End Function

End Class
