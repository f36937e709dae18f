' Handles the mouse on the map picture box. A press decides what is grabbed, a move drags it and
' draws feedback, and get_snap_or_map_poz turns a pixel into map coordinates or into the current
' snap lock. pb_main_MouseDown runs its hit tests in a fixed order: middle-button pan,
' right-button cancel or menu, stylus, on-screen buttons, crop handles, annotation handles,
' warnings, image stretch, then the nearest vertex of a geometry, RPA or data record; the first
' match sets map_mode and exits. move_map_mousee reads the map_mode, the scale_x1/scale_y1 offsets
' and the stretch fields the press stored, changes the grabbed item, and redraws over the c_bitt
' snapshot. find_mouse_lockk and try_mouse_lockk fill the mouse_lock_* fields, and
' get_snap_or_map_poz returns these instead of the pointer, flipping the y sign between screen and
' map.
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

#End Region



#Region "Screen Click and Position Code"

    ''' <summary>
    ''' Works out what a press on the map grabs. Each test that matches stores what the following
    ''' moves need (offsets, start points, a new map_mode) and then returns. Because of that, the
    ''' order of the tests below is a priority order: an earlier match hides every later one. For
    ''' example, a press inside the GPS box toggles the GPS menu even when it also lies on a crop
    ''' handle or a vertex.
    ''' </summary>
    Private Sub pb_main_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mpb.MouseDown
        ' These three steps run on every press, before any button is tested, so they take effect
        ' even when a later test exits at once. Clearing scroll_modee means a press pans only if a
        ' later branch sets it again.
        clear_list_block_stats()
        stop_da_mapp()
        scroll_modee = 0

        Dim snapstat As Boolean
        Dim junkpoint As Point
        Dim zone, zonev As Integer

        ' event_x/event_y are the working position, and the stylus branch may replace them with
        ' the stylus point. The hold_event_* copies keep the raw press position.
        event_x = e.X
        event_y = e.Y

        hold_event_x_mousedown = e.X
        hold_event_y_mousedown = e.Y

        stylus_moda = 0

        scroll_start_time = Date.Now()

        ' The middle button always pans, whatever map_mode is, and skips every other test.
        ' move_map_mousee measures the drag from scroll_start_xx/scroll_start_yy.
        If (e.Button = MouseButtons.Middle) Then
            scroll_modee = 1
            scroll_start_xx = event_x
            scroll_start_yy = event_y
            Exit Sub
        End If

        ' The right button either leaves the current mode or opens the click menu. Some modes
        ' ignore it: the 4400 to 4407 range, the 8880 to 8884 crop range, several geometry modes
        ' while geo_menuu is set, and a selected annotation while anno_menu is set. Mode 12002
        ' ignores it only while one point or none has been picked; with two or more picks it falls
        ' through to the menu list below.
        If (e.Button = MouseButtons.Right) Then
            If (4400 <= map_mode) And (4407 >= map_mode) Then Exit Sub
            If geo_menuu Then
                If (12001 = map_mode) Or (12010 = map_mode) Then Exit Sub
                If (12051 = map_mode) Or (12052 = map_mode) Then Exit Sub
                If (14010 = map_mode) Or (14011 = map_mode) Then Exit Sub

                If (12031 = map_mode) Or (12032 = map_mode) Then Exit Sub
                If (12002 = map_mode) Then
                    If xyz_pick_count <= 1 Then
                        Exit Sub
                    End If
                End If
            End If

            If (8880 <= map_mode) And (8884 >= map_mode) Then Exit Sub
            If (anno_menu = True) And (0 <= annotation_current) Then Exit Sub

            ' With a mode active, the listed pick modes show cms_map_clicka at the cursor and keep
            ' their mode. Any other mode is left through reset_map_interface with its first three
            ' arguments False. With no mode (map_mode 0), the same call is made with all arguments
            ' True.
            If 0 <> map_mode Then
                If (1033 = map_mode) Or (1934 = map_mode) Or (1983 = map_mode) Or (1043 = map_mode) Or (1944 = map_mode) Or (1984 = map_mode) Or (11043 = map_mode) Or (12002 = map_mode) Then
                    cms_map_clicka.Show(Cursor.Position.X, Cursor.Position.Y)
                    Exit Sub
                End If
                reset_map_interface(False, False, False, True, True)
            Else
                reset_map_interface(True, True, True, True, True)
            End If

            ' After the reset the display is marked for reload and redrawn, so whatever the
            ' cancelled mode drew is removed.
            set_to_reload_drawstak_display()
            disp_screens(False, False, True)
            Exit Sub
        End If

        ' Once the middle and right buttons are handled, any other press in mode 4401 is ignored
        ' here, so the vertex drag started by a previous press stays as it is.
        If (4401 = map_mode) Then Exit Sub
        If (e.Button = MouseButtons.Left) Then
            ' The stylus handle is a 40 by 40 pixel box centred 70 pixels below the stylus point.
            ' For example, with stylus_x 300 and stylus_yy 200, a press must fall within x
            ' 280..320 and y 250..290. Outside that box, snapstat ends True and the stylus is left
            ' alone.
            If (stylus_active) Then
                snapstat = False
                If (event_x < stylus_x - 20) Then snapstat = True
                If (event_x > stylus_x + 20) Then snapstat = True

                If (event_y < stylus_yy + 70 - 20) Then snapstat = True
                If (event_y > stylus_yy + 70 + 20) Then snapstat = True

                If snapstat = False Then
                    stylus_moda = 1
                    stylus_start_x = stylus_x - event_x
                    stylus_start_y = stylus_yy + 70 - event_y

                    stylus_x = event_x + stylus_start_x
                    stylus_yy = event_y + stylus_start_y - 70

                    check_stylus_on_screen()
                    event_x = stylus_x
                    event_y = stylus_yy
                    scroll_modee = 0
                End If
            End If

            ' From here on, the on-screen button rectangles are tested against the stylus-adjusted
            ' position, not the raw press.
            junkpoint = New Point(event_x, event_y)
            ' While the magnifier is shown, a press on its target box closes it and does nothing
            ' else.
            If (zoom_windoww) Then
                If (zoom_targ_rectt.Contains(junkpoint)) Then
                    zoom_windoww = False
                    disp_screens(False, False, True)
                    Exit Sub
                End If
            End If

            If (gps_enabled) Then
                If (zoom_gps_rect.Contains(junkpoint)) Then
                    toggle_gps_menu()
                    Exit Sub
                End If
            End If

            ' Each press on the photo box grows it by 150 in both directions and wraps back to 150
            ' once the width passes 600. Starting from 150, this cycles through 150, 300, 450 and
            ' 600. The reset sets the height to 150 as well, whatever it was.
            If (photo_menu) Then
                If (zoom_photo_rect.Contains(junkpoint)) Then
                    zoom_photo_rect.Width += 150
                    zoom_photo_rect.Height += 150
                    If (600 < zoom_photo_rect.Width) Then
                        zoom_photo_rect.Width = 150
                        zoom_photo_rect.Height = 150
                    End If

                    disp_screens(False, False, True)
                    Exit Sub
                End If
            End If

            ' In the placeholder direction modes the press starts the drag that the release ends
            ' (8804 after placing, 8806 when rotating).
            If (8803 = map_mode) Or (8805 = map_mode) Then
                map_mode += 1
                Exit Sub
            End If

            ' In crop mode each handle rectangle starts its own drag mode, 8881 to 8884. The
            ' stored offset is the edge minus the pointer's map position, and the move handler
            ' adds it back. For example, an edge at 105.0 grabbed at 103.5 gives an offset of 1.5,
            ' and a pointer at 110 then puts the edge at 111.5. resize_rect_y2 grabs cropa_ima_y
            ' (8883) and resize_rect_y grabs cropa_ima_y2 (8884).
            If (8880 = map_mode) Then
                If (resize_rect_stat = True) Then
                    If (resize_rect_x.Contains(event_x, event_y)) Then
                        Call get_snap_or_map_poz(event_x, event_y)
                        scale_x1 = cropa_ima_x - got_map_xx

                        map_mode = 8881
                        disp_screens(False, False, True)
                        Exit Sub
                    End If

                    If (resize_rect_x2.Contains(event_x, event_y)) Then
                        Call get_snap_or_map_poz(event_x, event_y)
                        scale_x1 = cropa_ima_x2 - got_map_xx

                        map_mode = 8882
                        disp_screens(False, False, True)
                        Exit Sub
                    End If

                    If (resize_rect_y2.Contains(event_x, event_y)) Then
                        Call get_snap_or_map_poz(event_x, event_y)
                        scale_y1 = cropa_ima_y - got_map_yy

                        map_mode = 8883
                        disp_screens(False, False, True)
                        Exit Sub
                    End If

                    If (resize_rect_y.Contains(event_x, event_y)) Then
                        Call get_snap_or_map_poz(event_x, event_y)
                        scale_y1 = cropa_ima_y2 - got_map_yy

                        map_mode = 8884
                        disp_screens(False, False, True)
                        Exit Sub
                    End If
                End If
            End If

            ' For the selected annotation, setup_anno_rectss lays out its handle rectangles, which
            ' are only used while anno_statc is 1. They are: s resizes (9801), x deletes, t edits,
            ' and m moves the box (9800) with an offset like the crop handles. The leader blob
            ' test after this block does not depend on anno_statc.
            If 0 <= annotation_current Then
                Call setup_anno_rectss(annotation_current)
                If 1 = anno_statc Then
                    If (annon_rect_s.Contains(event_x, event_y)) Then
                        Call get_snap_or_map_poz(event_x, event_y)
                        ' The resize handle stores the pointer itself, not an offset, because the
                        ' 9801 branch of move_map_mousee grows the box by each step's change and
                        ' then resets scale_x1/scale_y1 to the pointer.
                        scale_x1 = got_map_xx
                        scale_y1 = got_map_yy

                        map_mode = 9801
                        disp_screens(False, False, True)
                        Exit Sub
                    End If

                    If (annon_rect_x.Contains(event_x, event_y)) Then
                        delete_annon()
                        Exit Sub
                    End If

                    If (annon_rect_t.Contains(event_x, event_y)) Then
                        edit_anonn()
                        disp_screens(False, False, True)
                        Exit Sub
                    End If

                    If (annon_rect_m.Contains(event_x, event_y)) Then
                        Call get_snap_or_map_poz(event_x, event_y)
                        scale_x1 = annotation_box_x(annotation_current) - got_map_xx
                        scale_y1 = annotation_box_y(annotation_current) - got_map_yy

                        map_mode = 9800
                        disp_screens(False, False, True)
                        Exit Sub
                    End If
                End If

                ' The leader target can be dragged (9811) only when its leader is shown and
                ' setup_anno_blobb returns 0. The offset is taken from
                ' annotation_targ_xx/annotation_targ_y, so the target keeps its distance from the
                ' grab point.
                If (annotation_hide_leader(annotation_current) = False) Then
                    If 0 = setup_anno_blobb(annotation_current, True) Then

                        If annon_blob_stat Then
                            If (annon_blob_m.Contains(event_x, event_y)) Then
                                Call get_snap_or_map_poz(event_x, event_y)
                                scale_x1 = annotation_targ_xx(annotation_current) - got_map_xx
                                scale_y1 = annotation_targ_y(annotation_current) - got_map_yy

                                map_mode = 9811
                                disp_screens(False, False, True)
                                Exit Sub
                            End If
                        End If
                    End If

                End If
            End If

            ' The warning and build-error markers are tested with the same screen point as the
            ' buttons above, and a hit opens the matching report instead of touching the map.
            If global_warningzz(0) Then
                If (warning_rect.Contains(junkpoint)) Then
                    do_map_errorr()
                    Exit Sub
                End If
            End If

            If 0 < drawstak_warning Then
                If (drawstak_rect.Contains(junkpoint)) Then
                    Call do_build_errorr()
                    Exit Sub
                End If
            End If


            ' Starts the stretch of the selected image. It keeps the press in screen pixels and in
            ' map units, together with the image scale at the press, and marks the source point
            ' with a blip. The move handler scales by the pointer's distance from the image base
            ' point over this press's distance from it. On an axis where the press lies exactly on
            ' the base point, that distance is 0, so that axis never stretches.
            If (3950 = map_mode) And (0 <= map_bitmapp_currentt) Then
                Call get_snap_or_map_poz(event_x, event_y)
                stretchimage_start_x = event_x
                stretchimage_start_y = event_y
                stretchimage_truestart_scalex = map_bitmap_scale_x(map_bitmapp_currentt)
                stretchimage_truestart_scaley = map_bitmap_scale_y(map_bitmapp_currentt)
                stretchimage_truestart_mapx = got_map_xx
                stretchimage_truestart_mapy = got_map_yy
                Call set_blip(0, stretchimage_truestart_mapx, stretchimage_truestart_mapy, "Stretch Map Source Pt")

                map_mode = 3951
                ' disp_screens runs first. Then the screen is cleared to the background colour,
                ' only the selected image is drawn, and copy_cbit_to_mbit(True) lays the map over
                ' it. The 3951 branch of move_map_mousee repeats the clear, draw and copy on each
                ' move.
                Call disp_screens(False, False, True)
                If use_black_bggg Then
                    m_gra.Clear(Color.Black)
                Else
                    m_gra.Clear(Color.White)
                End If

                Call do_bitmap_dspar(map_bitmapp_currentt, True, False)

                Call copy_cbit_to_mbit(True)
                mpb.Refresh()
                Exit Sub
            End If

            ' From here on, got_map_xx/got_map_yy hold the pointer in map units. If the last move
            ' left a snap lock, they hold the locked point instead, so a locked vertex wins the
            ' picks below.
            Call get_snap_or_map_poz(event_x, event_y)

            zone = -1
            zonev = -1

            Dim laycounter, kk As Integer
            ' Two pick sizes, both half-widths of a square around each vertex. MAP_GRID_SIZE is a
            ' fixed 1 × map_units_factor in map units and is used for data records. DL_GRID_SIZE
            ' is 7 screen pixels turned into map units through zoom_rrate, the same factor
            ' get_snap_or_map_poz applies to pixels. For example, zoom_rrate 0.5 gives 3.5 units,
            ' so geometry and RPA picks keep the same size on screen at any zoom.
            Dim MAP_GRID_SIZE As Single = 1 * map_units_factor
            Dim temdisf As Double
            Dim curdisf As Double
            Dim DL_GRID_SIZE As Single = (7 * zoom_rrate)

            ' Geometry vertices can be picked only with no mode active. Each geometry is decoded
            ' in turn into xyz_array, and every point whose pick box holds the pointer is a
            ' candidate.
            If (geo_menuu) Then
                If (map_mode = 0) Then
                    If (0 <> geometry_countt) Then
                        zonev = -1
                        zone = -1

                        For laycounter = 0 To geometry_countt - 1
                            Call decode_xyz_field_stringy(geometry_xyz(laycounter), -1)
                            If (geometry_current = laycounter) Then
                                ' For the current type 2 geometry, four rim points are appended at
                                ' plus and minus its radius on x and on y, so the rim can be
                                ' grabbed as well as the centre at index 0. For example, centre
                                ' (10,20) with radius 5 adds (15,20), (5,20), (10,25) and (10,15).
                                ' Picking one of these later gives zonev above 0 and mode 14011.
                                If (geometry_type(laycounter) = 2) Then
                                    Call chk_array("xyz", 5, 5, False)
                                    xyz_array(0, xyz_count) = xyz_array(0, 0) + geometry_rad(laycounter)
                                    xyz_array(1, xyz_count) = xyz_array(1, 0)
                                    xyz_array(2, xyz_count) = xyz_array(2, 0)

                                    xyz_count = xyz_count + 1
                                    xyz_array(0, xyz_count) = xyz_array(0, 0) - geometry_rad(laycounter)
                                    xyz_array(1, xyz_count) = xyz_array(1, 0)
                                    xyz_array(2, xyz_count) = xyz_array(2, 0)

                                    xyz_count = xyz_count + 1
                                    xyz_array(0, xyz_count) = xyz_array(0, 0)
                                    xyz_array(1, xyz_count) = xyz_array(1, 0) + geometry_rad(laycounter)
                                    xyz_array(2, xyz_count) = xyz_array(2, 0)

                                    xyz_count = xyz_count + 1
                                    xyz_array(0, xyz_count) = xyz_array(0, 0)
                                    xyz_array(1, xyz_count) = xyz_array(1, 0) - geometry_rad(laycounter)
                                    xyz_array(2, xyz_count) = xyz_array(2, 0)
                                    xyz_count = xyz_count + 1
                                End If
                            End If

                            If (0 <> xyz_count) Then
                                For kk = 0 To (xyz_count - 1)
                                    snapstat = False
                                    If (got_map_xx < (xyz_array(0, kk) - DL_GRID_SIZE)) Then snapstat = True
                                    If (got_map_xx > (xyz_array(0, kk) + DL_GRID_SIZE)) Then snapstat = True

                                    If (got_map_yy < (xyz_array(1, kk) - DL_GRID_SIZE)) Then snapstat = True
                                    If (got_map_yy > (xyz_array(1, kk) + DL_GRID_SIZE)) Then snapstat = True

                                    If snapstat = False Then
                                        If zone < 0 Then
                                            zone = laycounter
                                            zonev = kk
                                            temdisf = get_distance_Doublee(got_map_xx, got_map_yy, xyz_array(0, kk), xyz_array(1, kk))
                                        Else
                                            curdisf = get_distance_Doublee(got_map_xx, got_map_yy, xyz_array(0, kk), xyz_array(1, kk))

                                            ' Tie rule while a geometry is current: the first hit
                                            ' is held, and a later hit replaces it only at exactly
                                            ' the same distance and only while the held one is not
                                            ' the current geometry. A nearer hit never replaces
                                            ' it. With no current geometry, the strictly nearest
                                            ' hit wins, and of equal hits the first found is kept.
                                            If (geometry_current >= 0) Then
                                                If curdisf = temdisf Then
                                                    If zone <> geometry_current Then
                                                        zone = laycounter
                                                        temdisf = curdisf
                                                        zonev = kk
                                                    End If
                                                End If
                                            Else
                                                If curdisf < temdisf Then
                                                    zone = laycounter
                                                    temdisf = curdisf
                                                    zonev = kk
                                                End If
                                            End If
                                        End If
                                    End If
                                Next kk
                            End If
                        Next laycounter

                        ' A hit on another geometry only selects it and its vertex. On the current
                        ' type 1 geometry, a new vertex is first selected; pressing the already
                        ' selected vertex copies the points to the pick array and starts the
                        ' vertex drag 12010. Any other current geometry starts 14010 for the
                        ' centre, or 14011 when a rim point (zonev above 0) was hit. Both drags
                        ' turn snapping on.
                        If (0 <= zone) Then
                            If (geometry_current = zone) Then
                                If (geometry_type(geometry_current) = 1) Then
                                    If (geometry_current_vertice <> zonev) Then
                                        geometry_current_vertice = zonev
                                        disp_screens(False, False, True)
                                        Exit Sub
                                    Else
                                        Call decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
                                        Call copy_xyz_to_pickxyz()

                                        map_mode = 12010
                                    End If
                                Else
                                    Call decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
                                    Call copy_xyz_to_pickxyz()

                                    map_mode = 14010
                                    If 0 < zonev Then map_mode = 14011
                                End If
                                hold_gp_ex = -99
                                hold_gp_ey = -99

                                Call set_snap_on()
                                Call update_map_menuzz()
                            Else
                                geometry_current = zone
                                geometry_current_vertice = zonev

                                Call disp_screens(False, False, True)
                            End If
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' RPA picks follow the same pattern as the geometry picks above, with the same pick
            ' size and tie rule, but no rim points are added. A second press on the selected
            ' vertex starts the drag 13010 on a copy in the pick array.
            If (rpa_menu) Then
                If (map_mode = 0) Then
                    If (0 <> Mrpa_count) Then
                        zonev = -1
                        zone = -1

                        For laycounter = 0 To Mrpa_count - 1
                            Call decode_xyz_field_stringy(Mrpa_xyz(laycounter), -1)

                            If (0 <> xyz_count) Then
                                For kk = 0 To (xyz_count - 1)
                                    snapstat = False
                                    If (got_map_xx < (xyz_array(0, kk) - DL_GRID_SIZE)) Then snapstat = True
                                    If (got_map_xx > (xyz_array(0, kk) + DL_GRID_SIZE)) Then snapstat = True

                                    If (got_map_yy < (xyz_array(1, kk) - DL_GRID_SIZE)) Then snapstat = True
                                    If (got_map_yy > (xyz_array(1, kk) + DL_GRID_SIZE)) Then snapstat = True

                                    If snapstat = False Then
                                        If zone < 0 Then
                                            zone = laycounter
                                            zonev = kk
                                            temdisf = get_distance_Doublee(got_map_xx, got_map_yy, xyz_array(0, kk), xyz_array(1, kk))
                                        Else
                                            curdisf = get_distance_Doublee(got_map_xx, got_map_yy, xyz_array(0, kk), xyz_array(1, kk))

                                            If (Mrpa_current >= 0) Then
                                                If curdisf = temdisf Then
                                                    If zone <> Mrpa_current Then
                                                        zone = laycounter
                                                        temdisf = curdisf
                                                        zonev = kk
                                                    End If
                                                End If
                                            Else
                                                If curdisf < temdisf Then
                                                    zone = laycounter
                                                    temdisf = curdisf
                                                    zonev = kk
                                                End If
                                            End If
                                        End If
                                    End If
                                Next kk
                            End If
                        Next laycounter

                        If (0 <= zone) Then
                            If (Mrpa_current = zone) Then
                                If (Mrpa_current_vertice <> zonev) Then
                                    Mrpa_current_vertice = zonev
                                    disp_screens(False, False, True)
                                Else
                                    Call decode_xyz_field_stringy(Mrpa_xyz(Mrpa_current), -1)
                                    Call copy_xyz_to_pickxyz()

                                    map_mode = 13010
                                    hold_gp_ex = -99
                                    hold_gp_ey = -99

                                    Call set_snap_on()
                                    Call update_map_menuzz()
                                End If
                            Else
                                Mrpa_current = zone
                                Mrpa_current_vertice = zonev

                                Call disp_screens(False, False, True)
                            End If
                            Exit Sub
                        End If
                    End If
                End If
            End If

            ' In 4400, every enabled data record whose fields update_fields_userdatar loads is
            ' searched with the fixed MAP_GRID_SIZE box. When a record is current and a later
            ' point has exactly the same coordinates as the held one, the current record takes it
            ' over; if that point belongs to the record already held, it is skipped. Otherwise
            ' only a strictly nearer point replaces the held one. For example, if records 2 and 5
            ' share a vertex and record 5 is current, record 2 is found first and record 5 then
            ' takes the vertex.
            If (4400 = map_mode) Then
                Dim xyzx, xyzy As Double
                If (0 <> data_count) Then
                    zone = -1
                    zonev = -1

                    For laycounter = 0 To data_count - 1
                        If update_fields_userdatar(laycounter, 0, False) Then
                            If fields_svr_disabledd = False Then
                                If (0 <> xyz_count) Then
                                    For kk = 0 To (xyz_count - 1)
                                        snapstat = False
                                        If (got_map_xx < (xyz_array(0, kk) - MAP_GRID_SIZE)) Then snapstat = True
                                        If (got_map_xx > (xyz_array(0, kk) + MAP_GRID_SIZE)) Then snapstat = True

                                        If (got_map_yy < (xyz_array(1, kk) - MAP_GRID_SIZE)) Then snapstat = True
                                        If (got_map_yy > (xyz_array(1, kk) + MAP_GRID_SIZE)) Then snapstat = True

                                        If snapstat = False Then
                                            If zone < 0 Then
                                                zone = laycounter
                                                zonev = kk
                                                xyzx = xyz_array(0, kk)
                                                xyzy = xyz_array(1, kk)

                                                temdisf = get_distance_Doublee(got_map_xx, got_map_yy, xyz_array(0, kk), xyz_array(1, kk))

                                            Else
                                                curdisf = get_distance_Doublee(got_map_xx, got_map_yy, xyz_array(0, kk), xyz_array(1, kk))

                                                snapstat = False
                                                If (0 <= current_index) Then
                                                    If (xyzx = xyz_array(0, kk)) Then
                                                        If (xyzy = xyz_array(1, kk)) Then
                                                            If (current_index = laycounter) Then
                                                                zone = laycounter
                                                                temdisf = curdisf
                                                                zonev = kk

                                                                xyzx = xyz_array(0, kk)
                                                                xyzy = xyz_array(1, kk)

                                                                snapstat = True
                                                            Else
                                                                If (zone = laycounter) Then snapstat = True
                                                            End If
                                                        End If
                                                    End If
                                                End If

                                                If (snapstat = True) Then
                                                Else
                                                    If curdisf < temdisf Then
                                                        zone = laycounter
                                                        temdisf = curdisf
                                                        zonev = kk

                                                        xyzx = xyz_array(0, kk)
                                                        xyzy = xyz_array(1, kk)
                                                    End If
                                                End If
                                            End If
                                        End If
                                    Next kk
                                End If
                            End If
                        End If
                    Next laycounter

                    ' On the current record, a new vertex is first selected; pressing the selected
                    ' vertex again starts the drag 4401 with snapping on and the points copied to
                    ' the pick array. A hit on another record resets the interface and hands the
                    ' record and vertex to set_cbmode_to_indezz.
                    If (0 <= zone) Then
                        If (current_index = zone) Then
                            If (current_verticee <> zonev) Then
                                current_verticee = zonev

                                disp_screens(False, False, True)
                            Else
                                map_mode = 4401
                                hold_gp_ex = -99
                                hold_gp_ey = -99
                                inc_modarr = False

                                Call set_snap_on()
                                Call copy_xyz_to_pickxyz()
                                Call update_map_menuzz()
                            End If
                        Else
                            If map_mode = 4400 Then
                                reset_map_interface(True, True, True, True, True)
                            End If
                            Call set_cbmode_to_indezz(zone, zonev, True)
                        End If

                        Exit Sub
                    End If
                End If
            End If

            ' A left press that grabbed nothing and did not land on the stylus handle starts a pan
            ' from the possibly stylus-adjusted position. move_map_mousee only moves the snapshot
            ' once the drag goes past scroll_fuzz.
            If (0 = stylus_moda) Then
                scroll_modee = 1
                scroll_start_xx = event_x
                scroll_start_yy = event_y

            End If
        End If
        ' Reached only by a press that no branch above ended with Exit Sub. Focus goes back to the
        ' map box so it keeps getting input.
        mpb.Focus()
    End Sub

    ''' <summary>
    ''' Follows the pointer over the map: drags the stylus, previews a pan, finds the snap lock,
    ''' moves what a held mode drags (annotation box, crop edge, stretched image, sketch vertex) and
    ''' draws the rubber band of the mode over the snapshot c_bitt kept by the last full redraw.
    ''' </summary>
    Private Sub pb_main_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles mpb.MouseMove
        ' A move that comes while the last one, or a full redraw, is still drawing is dropped.
        If doing_mousemove Then Exit Sub
        ' While map_running is set, moves are dropped before the guard flag is raised, so the flag
        ' is never left set by this path.
        If map_running Then Exit Sub
        doing_mousemove = True
        ' The flag is lowered however the move ends, so one failed move cannot stop the next.
        Try
            move_map_mousee(e)
        Finally
            doing_mousemove = False
        End Try
    End Sub

    ''' <summary>
    ''' The body of one move, called only from pb_main_MouseMove inside its re-entry guard. The
    ''' steps run in a fixed order: stylus, pan, lock, drag, then overlay. The drag updates come
    ''' before the checks for a missing snapshot, so the grabbed data still follows the pointer when
    ''' nothing can be drawn.
    ''' </summary>
    Private Sub move_map_mousee(ByVal e As System.Windows.Forms.MouseEventArgs)
        event_x = e.X
        event_y = e.Y

        ' A held stylus keeps its tip at the offset taken on the press, as MouseDown does.
        If stylus_active And stylus_moda = 1 Then
            stylus_x = event_x + stylus_start_x
            stylus_yy = event_y + stylus_start_y - 70
            check_stylus_on_screen()
            event_x = stylus_x
            event_y = stylus_yy
        End If

        ' A drag that started on empty map pans. The snapshot follows the pointer once the drag is
        ' past scroll_fuzz, the same 30 px that MouseUp needs before it moves the view.
        If scroll_modee <> 0 And (e.Button = MouseButtons.Left Or e.Button = MouseButtons.Middle) Then
            MSMM_kn = event_x - scroll_start_xx
            MSMM_koun = event_y - scroll_start_yy
            ' Once scroll_modee reaches 2, nothing here lowers it again, so the preview keeps
            ' following even if the pointer comes back within scroll_fuzz of the start.
            If Math.Abs(MSMM_kn) > scroll_fuzz Or Math.Abs(MSMM_koun) > scroll_fuzz Then scroll_modee = 2
            If scroll_modee = 2 And c_bit_flag Then
                If use_black_bggg Then
                    m_gra.Clear(Color.Black)
                Else
                    m_gra.Clear(Color.White)
                End If
                ' The whole snapshot is drawn shifted by the drag distance. Any area it no longer
                ' covers shows the background colour cleared just before.
                m_gra.DrawImage(c_bitt, MSMM_kn, MSMM_koun)
                mpb.Refresh()
            End If
            Exit Sub
        End If

        ' The lock is released first, so the pointer itself is converted and a fresh lock is
        ' looked for. mouse_move_inccc is the lock distance in map units for mio().
        mouse_lock_typar = 0
        ' This first conversion must come before find_mouse_lockk, which takes
        ' got_map_xx/got_map_yy as the pointer to measure from. For example, with snap_dia_div_2
        ' at 10 and zoom_rrate at 0.2, points within 2 map units can lock.
        get_snap_or_map_poz(event_x, event_y)
        mouse_move_inccc = snap_dia_div_2 * zoom_rrate
        mouse_move_circ_inc = snap_dia * zoom_rrate
        If snap_mode_available Or map_mode = 4407 Or map_mode = 12009 Then find_mouse_lockk()
        ' The second conversion returns the new lock, if one was found, so every step below works
        ' on the snapped point.
        get_snap_or_map_poz(event_x, event_y)

        If map_mode <> 0 And hide_readoutt = False Then
            ' The readout rounds each coordinate to two decimals, so 12.3456 shows as 12.35. It
            ' appears only while a mode is active.
            do_readouttt("X: " & Math.Round(got_map_xx, 2) & "  Y: " & Math.Round(got_map_yy, 2))
        End If

        ' Modes that drag something change it here, so the release finds it where it was drawn.
        If map_mode = 9800 And annotation_current >= 0 Then
            annotation_box_x(annotation_current) = got_map_xx + scale_x1
            annotation_box_y(annotation_current) = got_map_yy + scale_y1
            changez_database = True
        End If
        If map_mode = 9811 And annotation_current >= 0 Then
            annotation_targ_xx(annotation_current) = got_map_xx + scale_x1
            annotation_targ_y(annotation_current) = got_map_yy + scale_y1
            changez_database = True
        End If
        If map_mode = 9801 And annotation_current >= 0 Then
            ' The box grows from its top left corner by what the pointer moved since the last move;
            ' its size is kept in metres and never below 1 m.
            annotation_box_w(annotation_current) += (got_map_xx - scale_x1) / map_units_factor
            ' The y term is reversed because the box hangs down from its corner, so moving the
            ' pointer to a smaller map y makes the box taller. For example, with map_units_factor
            ' 1, a step from (10,20) to (12,17) adds 2 to the width and 3 to the height.
            annotation_box_h(annotation_current) += (scale_y1 - got_map_yy) / map_units_factor
            If annotation_box_w(annotation_current) < 1 Then annotation_box_w(annotation_current) = 1
            If annotation_box_h(annotation_current) < 1 Then annotation_box_h(annotation_current) = 1
            scale_x1 = got_map_xx
            scale_y1 = got_map_yy
            changez_database = True
        End If
        ' Each crop handle keeps the offset taken on the press.
        If map_mode = 8881 Then cropa_ima_x = got_map_xx + scale_x1
        If map_mode = 8882 Then cropa_ima_x2 = got_map_xx + scale_x1
        If map_mode = 8883 Then cropa_ima_y = got_map_yy + scale_y1
        If map_mode = 8884 Then cropa_ima_y2 = got_map_yy + scale_y1
        If map_mode = 3951 And map_bitmapp_currentt >= 0 Then
            ' The stretch is measured from the base point: the pointer's distance from it over the
            ' distance of the press from it, on each axis, times the scale at the press. The image
            ' centre is moved with the scale so the base point stays put.
            MSMM_dist1 = stretchimage_truestart_mapx - map_bitmap_bp_x(map_bitmapp_currentt)
            MSMM_brg1 = stretchimage_truestart_mapy - map_bitmap_bp_y(map_bitmapp_currentt)
            If MSMM_dist1 <> 0 Then
                ' Math.Abs gives the same scale whichever side of the base point the pointer is
                ' on. A pointer exactly on the base point gives 0 and is skipped, so the scale
                ' never becomes 0. Worked through: base x 0, press at x 10, scale 1 at the press,
                ' pointer at 15 gives 1.5; an image centre at 4 with scale 1 then moves to 0 + 4 /
                ' 1 × 1.5 = 6.
                MSMM_ofstx1 = stretchimage_truestart_scalex * Math.Abs((got_map_xx - map_bitmap_bp_x(map_bitmapp_currentt)) / MSMM_dist1)
                If MSMM_ofstx1 > 0 Then
                    map_bitmap_x(map_bitmapp_currentt) = map_bitmap_bp_x(map_bitmapp_currentt) + (map_bitmap_x(map_bitmapp_currentt) - map_bitmap_bp_x(map_bitmapp_currentt)) / map_bitmap_scale_x(map_bitmapp_currentt) * MSMM_ofstx1
                    map_bitmap_scale_x(map_bitmapp_currentt) = MSMM_ofstx1
                End If
            End If
            If MSMM_brg1 <> 0 Then
                MSMM_ofsty1 = stretchimage_truestart_scaley * Math.Abs((got_map_yy - map_bitmap_bp_y(map_bitmapp_currentt)) / MSMM_brg1)
                If MSMM_ofsty1 > 0 Then
                    map_bitmap_y(map_bitmapp_currentt) = map_bitmap_bp_y(map_bitmapp_currentt) + (map_bitmap_y(map_bitmapp_currentt) - map_bitmap_bp_y(map_bitmapp_currentt)) / map_bitmap_scale_y(map_bitmapp_currentt) * MSMM_ofsty1
                    map_bitmap_scale_y(map_bitmapp_currentt) = MSMM_ofsty1
                End If
            End If
            set_bitmap_limits()
            changez_database = True
        End If
        ' Vertex drags change only the copy in xyz_pick_array, not the stored geometry or RPA
        ' string. The index is checked against xyz_pick_count first.
        If map_mode = 12010 And geometry_current_vertice >= 0 And geometry_current_vertice < xyz_pick_count Then
            xyz_pick_array(0, geometry_current_vertice) = got_map_xx
            xyz_pick_array(1, geometry_current_vertice) = got_map_yy
        End If
        If map_mode = 13010 And Mrpa_current_vertice >= 0 And Mrpa_current_vertice < xyz_pick_count Then
            xyz_pick_array(0, Mrpa_current_vertice) = got_map_xx
            xyz_pick_array(1, Mrpa_current_vertice) = got_map_yy
        End If
        ' 14010 moves only point 0, the centre, of the picked copy.
        If map_mode = 14010 And xyz_pick_count > 0 Then
            xyz_pick_array(0, 0) = got_map_xx
            xyz_pick_array(1, 0) = got_map_yy
        End If
        ' The radius is the distance from the stored centre to the pointer. For example, centre
        ' (10,20) with the pointer at (13,24) gives 5.
        If map_mode = 14011 And geometry_current >= 0 Then
            decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
            If xyz_count > 0 Then geometry_rad(geometry_current) = get_distance_Doublee(xyz_array(0, 0), xyz_array(1, 0), got_map_xx, got_map_yy)
        End If

        ' Nothing to draw over without a snapshot, and with no mode, lock, magnifier or stylus the
        ' map stays as it is, unless the lock drawn by the last move has to go.
        If c_bit_flag = False Or m_gra Is Nothing Then
            Exit Sub
        End If
        If map_mode = 0 And mouse_lock_typar = 0 And MSMM_slap = 0 And zoom_windoww = False And stylus_moda = 0 Then
            Exit Sub
        End If

        If map_mode = 3951 Then
            ' As on the press: the stretched image alone, with the map laid over it.
            If use_black_bggg Then
                m_gra.Clear(Color.Black)
            Else
                m_gra.Clear(Color.White)
            End If
            do_bitmap_dspar(map_bitmapp_currentt, True, False)
            copy_cbit_to_mbit(True)
        Else
            ' Copying the snapshot without the image pass wipes the rubber band of the previous
            ' move before this one is drawn.
            copy_cbit_to_mbit(False)
        End If

        ' Mode feedback drawn over the snapshot, mostly a distance line from an anchor the earlier
        ' clicks stored in scale_x1 to scale_x4 and scale_y1 to scale_y4. Modes 12042, 12047,
        ' 12022 and 12092 draw two lines from the same anchor. 12052 also draws a red circle round
        ' scale_x4/scale_y4 through the pointer, with y negated for drawing as elsewhere.
        Select Case map_mode
            Case 9800, 9801, 9811
                If annotation_current >= 0 Then do_anno_gfxx(annotation_current, True)
            Case 9814
                do_distance_displayyy(annotation_targ_xx(annotation_current), annotation_targ_y(annotation_current), got_map_xx, got_map_yy)
            Case 8881 To 8884
                disp_image_crop_box(map_bitmapp_currentt)
            Case 334, 336, 337, 896, 3121, 3131, 3171, 3181, 3191
                draw_build_items()
                do_distance_displayyy(scale_x1, scale_y1, got_map_xx, got_map_yy)
            Case 3173
                do_distance_displayyy(scale_x3, scale_y3, got_map_xx, got_map_yy)
            Case 12042, 12047
                do_distance_displayyy(scale_x4, scale_y4, scale_x1, scale_y1)
                do_distance_displayyy(scale_x4, scale_y4, got_map_xx, got_map_yy)
            Case 12022, 12092
                do_distance_displayyy(scale_x4, scale_y4, scale_x2, scale_y2)
                do_distance_displayyy(scale_x4, scale_y4, got_map_xx, got_map_yy)
            Case 1796, 12021, 12041, 12046, 12062, 12072, 12081, 12086, 12091
                do_distance_displayyy(scale_x4, scale_y4, got_map_xx, got_map_yy)
            Case 12032
                draw_build_items()
            Case 12052
                gp_pen.Width = 3
                gp_pen.Color = Color.Red
                draw_circle(False, scale_x4, scale_y4 * -1, get_distance_Doublee(scale_x4, scale_y4, got_map_xx, got_map_yy), 0, 4)
                do_distance_displayyy(scale_x4, scale_y4, got_map_xx, got_map_yy)
            Case 1033, 1043, 1934, 1944, 1983, 1984, 11043, 12002, 13002
                ' The next leg runs from the last pick to the pointer.
                draw_build_items()
                If xyz_pick_count > 0 Then do_distance_displayyy(xyz_pick_array(0, xyz_pick_count - 1), xyz_pick_array(1, xyz_pick_count - 1), got_map_xx, got_map_yy)
            Case 12010, 13010, 14010, 14011
                draw_build_items()
            Case 4401, 4403
                ' The current record is unpacked again on every move, because other code such as
                ' find_mouse_lockk reuses xyz_array. Its selected vertex is checked against the
                ' point count before the line is drawn.
                unpack_data_linea(data(current_index))
                decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                If current_verticee >= 0 And current_verticee < xyz_count Then do_distance_displayyy(xyz_array(0, current_verticee), xyz_array(1, current_verticee), got_map_xx, got_map_yy)
            Case 8804, 8806
                If photoHOLDER_current >= 0 Then dsp_photo_build_itemz(True, got_map_xx, got_map_yy)
        End Select

        ' Kept after drawing so the next move knows a lock circle is on screen. That move then
        ' redraws once more to remove it, even with no mode active.
        MSMM_slap = mouse_lock_typar
        If mouse_lock_typar <> 0 Then
            draw_spot_circle(False, True, mouse_lock_true_x, mouse_lock_true_y)
            draw_lock_mess(False, mouse_lock_typar)
        End If

        ' What dspar draws after its snapshot is drawn again on top.
        do_stylus()
        do_warnings()
        dsp_grid_message()
        If zoom_windoww Then
            ' The magnifier shows the area under the pointer, centred on its cross.
            zoom_sorse_rect.X = event_x - zoom_sorse_rect.Width \ 2
            zoom_sorse_rect.Y = event_y - zoom_sorse_rect.Height \ 2
            dsp_empty_mag_frame()
        End If
        mpb.Refresh()
    End Sub

    ''' <summary>
    ''' Finds the snap point nearest the pointer (got_map_xx/yy) within snap_dia_div_2 pixels and
    ''' holds it in the mouse_lock_* fields; mouse_lock_typar stays 0 when none is near. Modes 4407
    ''' and 12009 lock only on the edge midpoints of the record or sketch line being edited.
    ''' </summary>
    Private Sub find_mouse_lockk()
        ' The pointer is kept as the point every candidate is measured from, and a distance of -1
        ' means no candidate is held yet. mouse_lock_typar is not reset here; move_map_mousee
        ' clears it before calling.
        MSMM_nt_x = got_map_xx
        MSMM_nt_y = got_map_yy
        MSMM_got_vert_dist = -1

        ' Worked through for a square with vertices (0,0), (10,0), (10,10) and (0,10): the locks
        ' tried are (5,0), (10,5), (5,10) and the closing edge's (0,5). Each is tried as type 101,
        ' with the edge number as its index.
        If map_mode = 4407 Or map_mode = 12009 Then
            If map_mode = 4407 Then
                If current_index < 0 Then Exit Sub
                unpack_data_linea(data(current_index))
                decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
            Else
                If geometry_current < 0 Then Exit Sub
                decode_xyz_field_stringy(geometry_xyz(geometry_current), -1)
            End If
            If xyz_count < 2 Then Exit Sub
            ' Edge n runs from vertex n to the next one, the last edge back to the first vertex.
            For MSMM_mui = 0 To xyz_count - 1
                MSMM_skui = MSMM_mui + 1
                If MSMM_skui >= xyz_count Then MSMM_skui = 0
                try_mouse_lockk(101, get_halfway(xyz_array(0, MSMM_mui), xyz_array(0, MSMM_skui)), get_halfway(xyz_array(1, MSMM_mui), xyz_array(1, MSMM_skui)), 0, 0, -1, MSMM_mui)
            Next
            Exit Sub
        End If

        If Show_gridd And got_grid >= 0 Then
            ' The nearest crossing of the grid lines drawn by dsp_grid.
            MSMM_adj_brg1 = m_grid(got_grid) * map_units_factor
            ' Each coordinate snaps to the nearest multiple of the grid spacing from the origin.
            ' For example, origin 0, spacing 5 and pointer (12.6,-3.2) give (15,-5). Math.Round
            ' rounds halves to even, so 12.5 goes to 10. Because only a strictly nearer candidate
            ' replaces the held one, on ties the grid wins over the types tried after it.
            try_mouse_lockk(99, grid_origin_x + Math.Round((MSMM_nt_x - grid_origin_x) / MSMM_adj_brg1) * MSMM_adj_brg1, grid_origin_y + Math.Round((MSMM_nt_y - grid_origin_y) / MSMM_adj_brg1) * MSMM_adj_brg1, 0, 0, -1, -1)
        End If

        If snap_mode_C Then
            For MSMM_koun = 0 To polycircle_snap_total - 1
                try_mouse_lockk(109, polycircle_snap_xy(0, MSMM_koun), polycircle_snap_xy(1, MSMM_koun), 0, 0, -1, -1)
            Next
            ' The points of the plotted objects.
            For MSMM_koun = 0 To data_count - 1
                unpack_data_linea(data(MSMM_koun))
                decode_xyz_field_stringy(unpack_svr_xyz_NOT_FIELDSs, -1)
                For MSMM_kn = 0 To xyz_count - 1
                    try_mouse_lockk(50, xyz_array(0, MSMM_kn), xyz_array(1, MSMM_kn), xyz_array(2, MSMM_kn), 0, -1, MSMM_koun)
                Next
            Next
        End If

        ' The map entities: centres with snap C, ends with snap E. The point stack holds y with the
        ' screen sign, so it is turned back here.
        If snap_mode_C Or snap_mode_E Then
            For MSMM_koun = 0 To lipoo_total - 1
                ' Only entities on layers whose nlayers_stata entry is set are tried. lipodixx
                ' gives each entity's first slot in lipod_xy_stak.
                If nlayers_stata(liplayy(MSMM_koun)) Then
                    MSMM_gp_int = lipodixx(MSMM_koun)
                    Select Case lipkode(MSMM_koun)
                        Case 10, 15
                            ' Codes 10 and 15 store a value in the x slot of the first entry and
                            ' their centre in the next entry. The lock diameter is twice that
                            ' value, so a value of 3 gives 6.
                            If snap_mode_C Then try_mouse_lockk(lipkode(MSMM_koun), lipod_xy_stak(0, MSMM_gp_int + 1), lipod_xy_stak(1, MSMM_gp_int + 1) * -1, 0, lipod_xy_stak(0, MSMM_gp_int) * 2, liplayy(MSMM_koun), MSMM_koun)
                        Case 5, 30
                            If snap_mode_C Then try_mouse_lockk(lipkode(MSMM_koun), lipod_xy_stak(0, MSMM_gp_int), lipod_xy_stak(1, MSMM_gp_int) * -1, 0, 0, liplayy(MSMM_koun), MSMM_koun)
                        Case 20, 33
                            ' A line has two points and a solid three: its code over ten.
                            If snap_mode_E Then
                                For MSMM_kn = 0 To lipkode(MSMM_koun) \ 10 - 1
                                    try_mouse_lockk(lipkode(MSMM_koun), lipod_xy_stak(0, MSMM_gp_int + MSMM_kn), lipod_xy_stak(1, MSMM_gp_int + MSMM_kn) * -1, 0, 0, liplayy(MSMM_koun), MSMM_koun)
                                Next
                            End If
                        Case 29, 44
                            If snap_mode_E Then
                                ' Codes 29 and 44 keep their point count in the x slot of the
                                ' first entry, with the points after it. For example, a count of 4
                                ' means entries 1 to 4 are tried.
                                For MSMM_kn = 1 To CInt(lipod_xy_stak(0, MSMM_gp_int))
                                    try_mouse_lockk(lipkode(MSMM_koun), lipod_xy_stak(0, MSMM_gp_int + MSMM_kn), lipod_xy_stak(1, MSMM_gp_int + MSMM_kn) * -1, 0, 0, liplayy(MSMM_koun), MSMM_koun)
                                Next
                            End If
                    End Select
                End If
            Next
        End If

        ' A map entity takes its height from its resource stack, when it has one.
        If mouse_lock_typar <> 0 And mouse_lock_laya_index >= 0 Then
            MSMM_got_Z_rsc_index = lipodizz(mouse_lock_Vindexx)
            If MSMM_got_Z_rsc_index >= 0 Then
                unpackar_z_resource(MSMM_got_Z_rsc_index)
                If resource_zz1_stat Then mouse_lock_true_zz = resource_zz1
            End If
        End If
    End Sub

    ''' <summary>
    ''' Takes the point (map y) as the lock when mio() finds it near the pointer and it is nearer
    ''' than the lock held so far.
    ''' </summary>
    Private Sub try_mouse_lockk(ByVal typ As Short, ByVal tx As Double, ByVal ty As Double, ByVal tz As Double, ByVal dia As Double, ByVal laya As Integer, ByVal vindex As Integer)
        ' mio() reads the candidate from the shared fields xx1 and yy1, so this overwrites
        ' whatever they held before.
        xx1 = tx
        yy1 = ty
        If mio() = False Then Exit Sub
        MSMM_vert_xx = get_distance_Doublee(MSMM_nt_x, MSMM_nt_y, tx, ty)
        ' Only a strictly nearer point replaces the lock. For example, with a lock held at
        ' distance 2.0, a candidate at 2.0 is ignored and one at 1.9 takes over.
        If MSMM_got_vert_dist >= 0 And MSMM_vert_xx >= MSMM_got_vert_dist Then Exit Sub
        MSMM_got_vert_dist = MSMM_vert_xx
        ' The locked y is kept with the screen sign, as get_snap_or_map_poz reads it.
        mouse_lock_typar = typ
        mouse_lock_true_x = tx
        mouse_lock_true_y = ty * -1
        mouse_lock_true_zz = tz
        mouse_lock_diar = dia
        mouse_lock_laya_index = laya
        mouse_lock_Vindexx = vindex
    End Sub

#End Region

    ''' <summary>
    ''' Gives the map position of a screen pixel, or the held lock. The pixel's offset from the
    ''' screen centre is multiplied by zoom_rrate and added to pview_x/pview_y, and y is then
    ''' negated. For example, with half sizes 400/300, pixel (500,250), zoom 0.5 and pview
    ''' (1000,2000): x is 1000 + 100 × 0.5 = 1050, and y is -(2000 - 50 × 0.5) = -1975.
    ''' </summary>
    Friend Sub get_snap_or_map_poz(ByVal xc As Integer, ByVal yc As Integer)

        ' A held lock wins over the pixel. Its stored screen-sign y is turned back, so got_map_yy
        ' equals the map y given to try_mouse_lockk.
        If 0 <> mouse_lock_typar Then
            got_map_xx = mouse_lock_true_x
            got_map_yy = mouse_lock_true_y * -1
            got_map_z = mouse_lock_true_zz
            got_map_tt = mouse_lock_typar
            got_map_diar = mouse_lock_diar
            got_map_layINDEX = mouse_lock_laya_index
            Exit Sub
        End If

        xc -= screen_width_halff
        yc -= screen_height_halff

        got_map_xx = pview_x + (xc * zoom_rrate)
        got_map_yy = pview_y + (yc * zoom_rrate)
        got_map_yy = got_map_yy * -1

        got_map_z = 0
        ' A type of 999 and a layer index of -1 mark a position that came from the pointer, not
        ' from a lock.
        got_map_tt = 999
        got_map_diar = 0
        got_map_layINDEX = -1

    End Sub


    ''' <summary>
    ''' True only when GPS is enabled, both mode values are 0 or more, a position has been picked in
    ''' store mode 0, and the read status is exactly 1.
    ''' </summary>
    Private Function do_gps_poz_checks() As Boolean
        do_gps_poz_checks = False
        If gps_enabled = False Then Exit Function
        If gps_conv_mode < 0 Or gps_store_modee < 0 Then Exit Function

        If gps_store_modee = 0 Then
            If ugps_picked = False Then Exit Function
        End If

        If Not (gps_read_statuss = 1) Then Exit Function

        do_gps_poz_checks = True
    End Function

    Private Sub plot_gps_positionn()

        If do_gps_poz_checks() = False Then Exit Sub


        ' Store mode 0 plots the _BP position, and any other mode plots the raw position.
        If gps_store_modee = 0 Then
            hold_dat_x = gps_raw_longitude_or_easting_BP
            hold_dat_y = gps_raw_latitude_or_northing_BP
        Else
            hold_dat_x = gps_raw_longitude_or_eastingg
            hold_dat_y = gps_raw_latitude_or_northing
        End If

        Dim myColor As Color = Color.Green
        ' Marker colour by satellite count: 9 or more is green, 5 to 8 goldenrod, fewer than 5
        ' red.
        If satellites < 9 Then myColor = Color.Goldenrod
        If satellites < 5 Then myColor = Color.Red

        ' The arrow and label are drawn only when draw_picked_marker_gps returns 0 or more.
        If draw_picked_marker_gps(hold_dat_x, hold_dat_y * -1, "", Color.Blue, myColor, 12) >= 0 Then
            yy1 = get_distance_Doublee(view_xx, view_yy, hold_dat_x, hold_dat_y * -1)
            ' The label gives the distance from the view centre in metres, to one decimal.
            tp = "GPS (" & Math.Round((yy1 / map_units_factor), 1) & "m)"
            xx1 = get_bearingd(view_xx, view_yy, hold_dat_x, hold_dat_y * -1)
            ' The arrow runs from the screen centre toward the fix. Its length is the larger half
            ' dimension over 20, so a 960 by 540 screen gives 480 / 20 = 24 pixels.
            xx2 = screen_width_halff
            If screen_height_halff > xx2 Then
                xx2 = screen_height_halff
            End If

            sx1 = get_ofst_x_dub(xx1, xx2 / 20)
            sy1 = get_ofst_y_dub(xx1, xx2 / 20)

            gp_pen.Width = 6
            gp_pen.Color = System.Drawing.Color.Purple
            gp_pen.EndCap = Drawing2D.LineCap.ArrowAnchor
            m_gra.DrawLine(gp_pen, screen_width_halff, screen_height_halff, screen_width_halff + sx1, screen_height_halff + sy1)
            m_gra.DrawString(tp, pb_txt8, Brushes.Purple, screen_width_halff + sx1, screen_height_halff + sy1)
            ' gp_pen is shared, so its arrow end cap is taken off again before other drawing uses
            ' it.
            gp_pen.EndCap = Drawing2D.LineCap.NoAnchor
        End If


    End Sub

#Region "Draw Map Routines"
    ''' <summary>
    ''' Draws the points decoded into xyz_array for the selected object, so the caller must decode
    ''' them first. Nothing is drawn with no points. A single point gets only a dashed circle of 0.7
    ''' × map_units_factor, and only while no vertex is selected.
    ''' </summary>
    Private Sub draw_move_entity(ByVal obj_type As Short)
        If 0 = xyz_count Then Exit Sub
        DME_hold_main_col = Color.Gold
        gp_pen.Color = DME_hold_main_col

        If map_mode = 4400 Or map_mode = 4401 Then DME_hold_main_col = Color.Red
        If 0 > current_verticee Then
            If 1 = xyz_count Then
                gp_pen.Width = 2.0
                gp_pen.DashStyle = Drawing2D.DashStyle.Dash
                gp_pen.Color = DME_hold_main_col
                DME_sizk = 0.7 * map_units_factor
                Call draw_circle(False, xyz_array(0, 0), xyz_array(1, 0) * -1, DME_sizk, 30, 0)
                gp_pen.DashStyle = Drawing2D.DashStyle.Solid
            End If
        Else
            ' An out-of-range selected vertex is reset to 0 here, which changes current_verticee
            ' for later callers too.
            If (current_verticee >= xyz_count) Then current_verticee = 0
            If radial_measure Then
                If (4400 = map_mode) Or (4401 = map_mode) Then

                Else
                    Call do_radial_measurer(xyz_array(0, current_verticee), xyz_array(1, current_verticee))
                End If
            End If


            gp_pen.Color = DME_hold_main_col
            If map_mode = 4400 Or map_mode = 4401 Then DME_hold_main_col = Color.Red

            ' The selected vertex gets a larger ring, 1.1 × map_units_factor, drawn after the
            ' optional radial measure, which is skipped in 4400 and 4401.
            Call draw_selected_object_circlee(DME_hold_main_col, xyz_array(0, current_verticee), xyz_array(1, current_verticee) * -1, 1.1 * map_units_factor, 40)
        End If

        If 1 >= xyz_count Then Exit Sub

        gp_pen.DashStyle = Drawing2D.DashStyle.Dash
        Dim naz As Integer

        ' In the record edit modes, the points are joined into a closed red outline, the last
        ' point back to the first, and labelled from 1. In 4407, objects of type 2 or more also
        ' get an orange dot at each edge midpoint, the same points find_mouse_lockk locks on in
        ' that mode.
        If (map_mode = 4400) Or (map_mode = 4401) Or (map_mode = 4403) Or (map_mode = 4407) Then
            gp_pen.Color = Color.Red
            For DME_gp_mint = 0 To xyz_count - 1
                gp_pen.Width = 1.0

                naz = DME_gp_mint + 1
                If naz >= xyz_count Then naz = 0
                Call draw_lineae(gp_pen, xyz_array(0, DME_gp_mint), xyz_array(1, DME_gp_mint) * -1, xyz_array(0, naz), xyz_array(1, naz) * -1)

                If (4407 = map_mode) Then
                    If 1 < obj_type Then
                        xx1 = get_halfway(xyz_array(0, DME_gp_mint), xyz_array(0, naz))
                        yy1 = get_halfway(xyz_array(1, DME_gp_mint), xyz_array(1, naz))
                        gp_brush.Color = Color.DarkOrange

                        Call draw_circle(True, xx1, yy1 * -1, 1 * map_units_factor, 25, 0)
                    End If
                End If

                gp_brush.Color = Color.Red
                Call draw_text((DME_gp_mint + 1).ToString, pb_txt10, xyz_array(0, DME_gp_mint), xyz_array(1, DME_gp_mint) * -1, False)
            Next DME_gp_mint
        End If

        gp_pen.Width = 2.0

        ' Vertex circles: the first is dark green and larger (0.8), the last gray and smaller
        ' (0.6), and the rest 0.7. Any vertex that has the same x and y as another vertex turns
        ' magenta, overriding those colours.
        For DME_gp_mint = 0 To xyz_count - 1
            gp_pen.Color = DME_hold_main_col
            gp_pen.Width = 2.0
            DME_sizk = 0.7 * map_units_factor
            If 0 = DME_gp_mint Then
                gp_pen.Color = Color.DarkGreen
                DME_sizk = 0.8 * map_units_factor
                gp_pen.Width = 3
            End If

            If (DME_gp_mint = xyz_count - 1) Then
                gp_pen.Color = Color.Gray
                DME_sizk = 0.6 * map_units_factor
                gp_pen.Width = 3
            End If

            For DME_naz = 0 To xyz_count - 1
                If DME_naz <> DME_gp_mint Then
                    If xyz_array(0, DME_gp_mint) = xyz_array(0, DME_naz) And xyz_array(1, DME_gp_mint) = xyz_array(1, DME_naz) Then
                        gp_pen.Color = Color.Magenta
                    End If
                End If
            Next DME_naz

            Call draw_circle(False, xyz_array(0, DME_gp_mint), xyz_array(1, DME_gp_mint) * -1, DME_sizk, 30, 0)
        Next DME_gp_mint

        ' The length and area readout is shown only for objects of type 2 or more, outside the
        ' geometry menu and while readouts are on. Type 3 passes True.
        If hide_readoutt = False Then
            If geo_menuu = False Then
                If obj_type > 1 Then
                    If obj_type = 3 Then
                        Call do_leng_area_readout("GROUP", True)
                    Else
                        Call do_leng_area_readout("GROUP", False)
                    End If
                End If
            End If
        End If
        ' The shared pen is set back to solid, since the dashed style was set above.
        gp_pen.DashStyle = Drawing2D.DashStyle.Solid
    End Sub
#End Region

End Class
