' Holds the map drawing routines of the form: translating, drawing and searching loaded DXF
' entities, rotating one point about another, and building and drawing the display stack. DXF
' entities are read through lipkode (the entity kind) and lipodixx (the entity's start column in
' lipod_xy_stak, whose row 0 holds x and row 1 holds y). build_drawstak fills the display stack
' and then an ordering index. draw_drawstak walks that index, so it depends on a finished build.
Imports System
Imports System.Math
Imports microsoft.sqlserver.server
Imports System.Drawing.Drawing2D
Imports System.Data.SqlTypes
Imports Microsoft.VisualBasic
Imports System.Collections
Imports excel = Microsoft.Office.Interop.Excel
Imports Word = Microsoft.Office.Interop.Word
Imports System.data
Partial Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Moves every loaded DXF entity by (xxm, yym). The entity kind decides which columns after the
    ''' start column are point slots. For example, kind 33 shifts columns start, start+1 and
    ''' start+2, while kind 20 shifts only start and start+1.
    ''' </summary>
    Private Sub mod_dxf_xyzz(ByVal xxm As Double, ByVal yym As Double, ByVal zzm As Double)
        Dim ddp As Integer
        Dim tt As Integer
        Dim pkj As Integer

        If map_dxf_statass = False Then Exit Sub
        If lipoo_total = 0 Then Exit Sub

        For ddp = 0 To lipoo_total - 1

            If lipkode(ddp) = 20 Or lipkode(ddp) = 5 Or lipkode(ddp) = 30 Or lipkode(ddp) = 33 Then
                lipod_xy_stak(0, lipodixx(ddp)) += xxm
                lipod_xy_stak(1, lipodixx(ddp)) += yym

            End If

            If lipkode(ddp) = 20 Or lipkode(ddp) = 33 Or lipkode(ddp) = 10 Or lipkode(ddp) = 15 Then
                lipod_xy_stak(0, lipodixx(ddp) + 1) += xxm
                lipod_xy_stak(1, lipodixx(ddp) + 1) += yym

            End If

            ' Kind 63 shifts only start+2. Its start+1 column holds a text index, not a point, and
            ' must stay unchanged.
            If lipkode(ddp) = 33 Or lipkode(ddp) = 63 Or lipkode(ddp) = 77 Then
                lipod_xy_stak(0, lipodixx(ddp) + 2) += xxm
                lipod_xy_stak(1, lipodixx(ddp) + 2) += yym

            End If

            ' For kinds 44 and 29, the start column's x value holds a vertex count n. Columns
            ' start+1 to start+n are then shifted. With n = 0, nothing moves.
            If lipkode(ddp) = 44 Then
                pkj = lipod_xy_stak(0, lipodixx(ddp))
                If pkj <> 0 Then
                    For tt = 0 To pkj - 1
                        lipod_xy_stak(0, lipodixx(ddp) + tt + 1) += xxm
                        lipod_xy_stak(1, lipodixx(ddp) + tt + 1) += yym

                    Next
                End If
            End If

            If lipkode(ddp) = 29 Then
                pkj = lipod_xy_stak(0, lipodixx(ddp))
                If pkj <> 0 Then
                    For tt = 0 To pkj - 1
                        lipod_xy_stak(0, lipodixx(ddp) + tt + 1) += xxm
                        lipod_xy_stak(1, lipodixx(ddp) + tt + 1) += yym

                    Next
                End If
            End If


        Next

    End Sub
    ''' <summary>
    ''' Returns True when drawing was interrupted by stop_ffs or a nonzero run_statar, and False
    ''' when every entity was drawn or there was nothing to draw.
    ''' </summary>
    Friend Function draw_dxf_map() As Boolean
        tot_ents_drawn_count = 0
        ents_drawn_counta = 0
        If map_dxf_statass = False Then Return False
        If lipoo_total = 0 Then Return False

        For DDM_kkg = 0 To lipoo_total - 1
            draw_dxf_entity(DDM_kkg)
            ' Processing window messages here lets a stop request reach stop_ffs while the loop
            ' runs.
            Application.DoEvents()
            If stop_ffs = True Then
                ' Every exit after drawing starts puts the shared pen back to a solid dash style.
                dspar_pen.DashStyle = DashStyle.Solid
                Return True
            End If
            If run_statar <> 0 Then
                dspar_pen.DashStyle = DashStyle.Solid
                Return True
            End If
            ' Once the per-batch count reaches 1000, it is added to the running total and the
            ' picture box is repainted, so progress shows without a repaint per entity.
            If ents_drawn_counta >= 1000 Then
                tot_ents_drawn_count += ents_drawn_counta
                ents_drawn_counta = 0
                mpb.Refresh()
            End If

        Next
        dspar_pen.DashStyle = DashStyle.Solid

        tot_ents_drawn_count += ents_drawn_counta

        Return False

    End Function

    ''' <summary>
    ''' Searches kind-63 text entities for a trimmed, case-insensitive match with juk. It centres
    ''' the view on the first match numbered above find_text_count, so repeated calls step through
    ''' the matches. For example, with find_text_count = 0, the first match gets 0 and is skipped,
    ''' and the second gets 1, is shown, and sets find_text_count to 1.
    ''' </summary>
    Friend Function find_dxf_textt(ByVal juk As String) As Boolean
        Dim dd As Integer
        Dim fg As Integer = -1

        If map_dxf_statass = False Then Return False
        If lipoo_total = 0 Then Return False

        For dd = 0 To lipoo_total - 1
            If lipkode(dd) = 63 Then
                tp = Trim(lipod_texti(lipod_xy_stak(0, lipodixx(dd) + 1))).ToUpper
                If Trim(juk).ToUpper = tp Then
                    fg += 1
                    If fg > find_text_count Then
                        xx1 = lipod_xy_stak(0, lipodixx(dd) + 2)
                        yy1 = lipod_xy_stak(1, lipodixx(dd) + 2)
                        pview_x = xx1
                        pview_y = yy1
                        zoom_close()
                        find_text_count = fg
                        Return True

                    End If
                End If
            End If
        Next
        Return False

    End Function

    ''' <summary>
    ''' Rotates (targ_x, targ_y) about (base_x, base_y) by roti degrees and writes the result to xx1
    ''' and yy1. The y values are negated before the bearing and distance are taken, and negated
    ''' again on the way back, to work in a y-up frame.
    ''' </summary>
    Private Sub mod_rot_xy(ByVal roti As Single, ByVal base_x As Double, ByVal base_y As Double, ByVal targ_x As Double, ByVal targ_y As Double)

        MRX_hyp_ang = get_bearingd(base_x, base_y * -1, targ_x, targ_y * -1)
        MRX_hyp_dist = get_distance_Doublee(base_x, base_y * -1, targ_x, targ_y * -1)
        MRX_hyp_ang += roti
        ' The angle is wrapped only once, so the result stays in 0–360 only when roti lies within
        ' ±360.
        If MRX_hyp_ang > 360 Then MRX_hyp_ang -= 360
        If MRX_hyp_ang < 0 Then MRX_hyp_ang += 360
        MRX_hyp_tx = get_ofst_x_dub(MRX_hyp_ang, MRX_hyp_dist)
        MRX_hyp_ty = get_ofst_y_dub(MRX_hyp_ang, MRX_hyp_dist) * -1
        xx1 = base_x + MRX_hyp_tx
        yy1 = base_y + MRX_hyp_ty

    End Sub

    Private Sub reset_poly_snapp()

        polycircle_snap_reboot_flagg = True
    End Sub

    Private Sub reset_drawstak()

        drawstak_count = 0
        xy_drawstak_count = 0
        doing_3d_xy_drawstak = False
        ReDim xy_drawstakk(1, 0)
        chk_array("drawstak", 0, -1, True)
        reset_global_warningg()

    End Sub
    ''' <summary>
    ''' Rebuilds only while drawstak_reboot_flagg is False and there is data. The flag is set True
    ''' at the end, so later calls do nothing until it is cleared.
    ''' </summary>
    Friend Sub build_drawstak()

        DOING_build_drawstak = True
        BD_globals_occurred = False
        BD_stopwatcherr = New Stopwatch
        BD_stopwatcherr.Start()
        drawstak_warning = -1

        If drawstak_reboot_flagg = False Then reset_drawstak()

        If data_count <> 0 Then
            If drawstak_reboot_flagg = False Then
                lock_alert_message(False, "Building display stack ...", True)
                For BD_gp_inta = 0 To unpack_mapsett_k_count - 1
                    unpack_mapsett_k_global_flagg(BD_gp_inta) = False
                Next
                BD_refresh_rate = 9

                ' Only the first record is processed with process_global_circle set.
                process_global_circle = True
                For BD_gp_inta = 0 To data_count - 1
                    BD_ds_start = drawstak_count
                    update_fields_userdatar(BD_gp_inta, 2, False)
                    process_global_circle = False
                    ' With more than 100 records, each record's new stack entries are drawn at
                    ' once. The picture box is repainted after every ten records that added
                    ' entries.
                    If data_count > 100 Then
                        If drawstak_count <> 0 Then
                            If BD_ds_start < drawstak_count Then
                                For BD_gp_vint = BD_ds_start To drawstak_count - 1
                                    do_dstak_ents(BD_gp_vint)
                                Next

                                BD_refresh_rate -= 1
                                If BD_refresh_rate < 0 Then
                                    BD_refresh_rate = 9
                                    mpb.Refresh()
                                End If
                            End If

                        End If
                    End If
                Next

                If build_global_stakkyy() Then BD_globals_occurred = True
                lock_alert_message(False, "", False)

                ' Builds the draw order: entries grouped by function index from 0 upward, then
                ' every entry with a negative index last. An entry whose index is at or above
                ' unpack_mapsett_k_count gets no place, which makes the counts differ and triggers
                ' the message below.
                ReDim index_drawstakk(drawstak_count)
                index_drawstak_count = 0
                For BD_gp_inta = 0 To unpack_mapsett_k_count - 1

                    For BD_aks = 0 To drawstak_count - 1
                        If drawstak_function_index(BD_aks) = BD_gp_inta Then
                            index_drawstakk(index_drawstak_count) = BD_aks
                            index_drawstak_count += 1

                        End If
                    Next
                Next
                For BD_aks = 0 To drawstak_count - 1
                    If drawstak_function_index(BD_aks) < 0 Then
                        index_drawstakk(index_drawstak_count) = BD_aks
                        index_drawstak_count += 1

                    End If
                Next

                If drawstak_count <> index_drawstak_count Then do_msgboz("Error" & nl & _
                                                                         "drawstak: " & drawstak_count & nl & _
                                                                         "index_drawstak_count: " & index_drawstak_count, "", 0, "")


                drawstak_reboot_flagg = True
            End If
        End If

        ' The warning holds the elapsed milliseconds only when the build took over two seconds and
        ' global entries were built.
        If BD_stopwatcherr.ElapsedMilliseconds > 2000 And BD_globals_occurred = True Then drawstak_warning = BD_stopwatcherr.ElapsedMilliseconds

        DOING_build_drawstak = False
    End Sub

    ''' <summary>
    ''' Draws stack entries in index order from position stakstart onward. Any exception shows a
    ''' message and stops the drawing.
    ''' </summary>
    Friend Sub draw_drawstak(ByVal stakstart As Integer)
        Dim rr As Integer

        If stakstart >= drawstak_count Then Exit Sub

        Try
            If drawstak_count <> 0 Then
                For rr = stakstart To drawstak_count - 1
                    do_dstak_ents(index_drawstakk(rr))
                Next
            End If
        Catch ex As Exception
            MsgBox("system Error in draw_drawstak")

            Exit Sub
        End Try
    End Sub
End Class
