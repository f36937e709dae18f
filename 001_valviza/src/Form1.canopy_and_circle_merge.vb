' Handles several form buttons and builds merged outline shapes from groups of ellipses or circles
' held in the shared sort arrays. do_global_CANOPY_mergeyy_ROTATe walks the outside of touching
' ellipses in 3-degree steps and hops onto a neighbour whenever its swing search meets one;
' store_canopy_batch then appends the traced points as a new drawstak entry.
' do_global_circle_mergey instead gathers circles that overlap into groups in circs_xy, and
' scatteee traces each group's joined edge in half-degree steps and appends it the same way. Both
' merges first find a template entry, drawstak_slot, and copy its visibility, layer, colour and
' hatch settings into each entry they add. The copy buttons clone the current data row after
' passing it through remove_xyzz, remove_photos and remove_any_clear_on_copy.
Partial Friend Class Form1
    Inherits Form


    ''' <summary>
    ''' The block stats and the whole map interface are reset before the layout decision. When each
    ''' mwin_ flag already equals its win_ counterpart there is no layout change to make, so the
    ''' screen-mode menu opens 5 pixels up and left of the cursor. Otherwise set_screen_layoutt
    ''' applies the mwin_ flags and disp_screens redraws all three screens.
    ''' </summary>
    Private Sub scr_3_lem_but_Click(sender As Object, e As EventArgs) Handles lem_but.Click

        clear_list_block_stats()
        reset_map_interface(True, True, True, True, True)

        If mwin_1_stat = win_1_stat And mwin_2_stat = win_2_stat And mwin_3_stat = win_3_stat Then
            scrn_mode_cts.Show(Cursor.Position.X - 5, Cursor.Position.Y - 5)
        Else
            set_screen_layoutt(False, orient_hoz, mwin_1_stat, mwin_2_stat, mwin_3_stat)
            disp_screens(True, True, True)
        End If

    End Sub


    ''' <summary>
    ''' The answer is read from fields_svr_disabledd straight after update_fields_userdatar runs for
    ''' current_index, so it relies on that call setting the flag. It is not a read-only query:
    ''' every call also performs that update.
    ''' </summary>
    Private Function is_current_index_diabled() As Boolean

        update_fields_userdatar(current_index, 0, False)

        Return fields_svr_disabledd

    End Function
    ''' <summary>
    ''' Zooms the map to the current record, but only when a record is selected, it passes
    ''' does_current_index_have_an_xyz(True), and it is not disabled. If the map screen is not in
    ''' view, it is switched to a single map window first so the zoom can be seen.
    ''' </summary>
    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click

        If current_index < 0 Then Exit Sub
        If Not does_current_index_have_an_xyz(True) Then Exit Sub
        If is_current_index_diabled() Then Exit Sub

        '####################################################################
        If Not is_map_scrn_in_view() Then set_map_one_window()
        '####################################################################

        zoom_object()

    End Sub

    ''' <summary>
    ''' Fills xya_plot_array with 120 points on one ellipse outline at bearings 0, 3, 6 ... 357,
    ''' then rotates and shifts them. Row 0 holds the return value of
    ''' get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee. Rows 1 and 2 hold the pixel_x and
    ''' pixel_y offsets that call leaves behind, so each store must follow its own call. The extents
    ''' are passed in the order north, south, east, west.
    ''' </summary>
    Private Sub loadup_canopy_MERGE(xa As Double, ya As Double, nor As Single, sou As Single, eas As Single, wes As Single)
        '###################################################################################
        '                       load up circle that have been merged
        '###################################################################################
        Dim ang As Int32
        Dim arry_pos As Int32

        xya_plot_array_count = 0
        ' The count starts at 0 and chk_array is asked for 120 entries before the loop writes
        ' indices 0 to 119, so the count ends at 120.
        chk_array("xya_redim", 120, -1, True)

        ang = 0

        For arry_pos = 0 To 119
            xya_plot_array(0, arry_pos) = get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(ang,
                                                                                                nor, sou, eas, wes, 0)

            '############ CHECK SHOULD NOT BE SCALED ################
            xya_plot_array(1, arry_pos) = pixel_x
            xya_plot_array(2, arry_pos) = pixel_y
            '########################################################

            xya_plot_array_count += 1

            ' 120 steps of 3 degrees make one full turn, and the largest bearing reached is 357.
            ang += 3
            If ang > 360 Then ang -= 360
        Next
        '###########################################################################

        If mapsett_rot_flagg = True And Not mapsett_rot_angla = 0 Then
            ' rotate_arrayy runs while the points are still offsets from the ellipse centre,
            ' before xa and ya are added below, so the centre itself is not moved by the rotation.
            rotate_arrayy(mapsett_rot_angla)
        End If


        '######################################################################
        'now translate
        '###################################################################################
        For arry_pos = 0 To xya_plot_array_count - 1
            xya_plot_array(1, arry_pos) = xya_plot_array(1, arry_pos) + xa
            xya_plot_array(2, arry_pos) = xya_plot_array(2, arry_pos) + ya
        Next

        '###################################################################################
    End Sub


    ''' <summary>
    ''' Traces one outer boundary at a time around clusters of touching ellipses, with centres in
    ''' sort_xy_array and north, south, east, west extents in sort_array_Msingg. sort_array_byte
    ''' marks each object: 1 waiting to start a trace, 2 touched by the current trace, 3 finished, 4
    ''' set aside after a trace came back to its entry bearing without closing. Here
    ''' sort_array_Ssing holds the bearing at which the current trace first stepped onto each
    ''' object, or -1. A runaway trace sets global_warningzz(0) and (2) and returns at once, leaving
    ''' the flags as they are.
    ''' </summary>
    Friend Sub do_global_CANOPY_mergeyy_ROTATe(funct_index As Int32, truefindex As Int32, ignore_singles As Boolean)

        Dim xpos As Int32
        Dim start_ypos, start_xpos As Double
        Dim start_bearing As Int32

        Dim stop_ypos, stop_xpos As Double

        Dim start_findex As Int32
        Dim corr_bearing As Int32
        Dim last_corr_bearing As Int32

        Dim loop_counter As Int32
        Dim loop_max As Int32
        Dim new_single_found As Boolean

        Dim handle_index As Int32
        Dim handle_bear As Double
        Dim max_bear As Double

        '#######################################

        Dim Ax As Double
        Dim Ay As Double

        Dim X1 As Double
        Dim Y1 As Double

        Dim xit As Int32
        Dim yit As Int16
        Dim zit As Int32

        Dim temp_bool As Boolean

        Dim Abear As Double
        Dim Adist As Double

        Dim Nor, Sou, Eas, Wes As Double
        Dim Anor, Asou, Aeas, Awes As Double

        Dim bbl As Int64
        Dim Bsing_chk As Boolean

        Dim Apx As Double

        Dim turn_bck_to As Boolean

        Dim temp_int As Int16
        Dim turn_stop_step As Int16
        Dim turn_stop_bck As Int32
        Dim back_chk As Boolean
        Dim onoff_bearing As Int32

        Dim rot_ang, tot_ang As Single
        '##########################################################
        '
        '##########################################################

        rot_ang = 0
        ' rot_ang is non-zero only when the map rotation flag is on. A negative angle is folded
        ' into 0 to 360, for example -30 becomes 330.
        If mapsett_rot_flagg = True And Not mapsett_rot_angla = 0 Then
            rot_ang = mapsett_rot_angla
        End If
        If rot_ang < 0 Then rot_ang += 360

        '###############################################################################
        '       o GET THE MAX THE STOP MIN START PSING ARRAY
        '###############################################################################
        If rot_ang = 0 Then
            '##########################################################################
            For xpos = 0 To sort_array_counter - 1
                '############################################################
                '               collect up the data
                '############################################################
                Nor = sort_array_Msingg(0, xpos)
                Sou = sort_array_Msingg(1, xpos)
                Eas = sort_array_Msingg(2, xpos)
                Wes = sort_array_Msingg(3, xpos)
                '#############################################################
                '          this is quack but done it will be quicker
                '############################################################
                'for near
                tot_ang = -rot_ang
                ' Each object gets a search box in sort_array_Psing. With no rotation tot_ang is
                ' 0, 180, 90 and 270 here. Bearings 0 and 180 give y limits in slots 0 and 1, and
                ' 90 and 270 give x limits in slots 2 and 3, each offset by the object's centre.
                ' The window tests further down treat slots 0 and 2 as upper limits and slots 1
                ' and 3 as lower limits.
                get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(tot_ang, Nor, Sou, Eas, Wes, 0)
                sort_array_Psing(0, xpos) = pixel_y + sort_xy_array(1, xpos)
                'for far
                tot_ang = 180 - rot_ang
                get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(tot_ang, Nor, Sou, Eas, Wes, 0)
                sort_array_Psing(1, xpos) = pixel_y + sort_xy_array(1, xpos)
                'for wes
                tot_ang = 90 - rot_ang
                get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(tot_ang, Nor, Sou, Eas, Wes, 0)
                sort_array_Psing(2, xpos) = pixel_x + sort_xy_array(0, xpos)
                'for eas
                tot_ang = 270 - rot_ang
                get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(tot_ang, Nor, Sou, Eas, Wes, 0)
                sort_array_Psing(3, xpos) = pixel_x + sort_xy_array(0, xpos)
            Next
            '#################################################################################
        Else
            '#################################################################################
            For xpos = 0 To sort_array_counter - 1
                '############################################################
                '               collect up the data
                '############################################################
                Nor = sort_array_Msingg(0, xpos)
                Sou = sort_array_Msingg(1, xpos)
                Eas = sort_array_Msingg(2, xpos)
                Wes = sort_array_Msingg(3, xpos)
                '############################################################
                '       load up single offset around object
                '############################################################
                loadup_canopy_MERGE(sort_xy_array(0, xpos), sort_xy_array(1, xpos),
                                    Nor, Sou, Eas, Wes)
                '#############################################################
                '       entere max and min data on array
                '############################################################
                For zit = 0 To xya_plot_array_count - 1
                    ' Under rotation the four cardinal points no longer bound the shape. The box
                    ' is therefore the minimum and maximum over all 120 rotated, translated
                    ' outline points, and the first point seeds all four values.
                    If zit = 0 Then
                        sort_array_Psing(0, xpos) = xya_plot_array(2, zit)
                        sort_array_Psing(1, xpos) = xya_plot_array(2, zit)
                        sort_array_Psing(2, xpos) = xya_plot_array(1, zit)
                        sort_array_Psing(3, xpos) = xya_plot_array(1, zit)
                    Else
                        If xya_plot_array(2, zit) > sort_array_Psing(0, xpos) Then
                            sort_array_Psing(0, xpos) = xya_plot_array(2, zit)
                        End If
                        If xya_plot_array(2, zit) < sort_array_Psing(1, xpos) Then
                            sort_array_Psing(1, xpos) = xya_plot_array(2, zit)
                        End If
                        If xya_plot_array(1, zit) > sort_array_Psing(2, xpos) Then
                            sort_array_Psing(2, xpos) = xya_plot_array(1, zit)
                        End If
                        If xya_plot_array(1, zit) < sort_array_Psing(3, xpos) Then
                            sort_array_Psing(3, xpos) = xya_plot_array(1, zit)
                        End If
                    End If
                Next
            Next
            '#################################################################################
        End If
        '##############################################################################

        drawstak_slot = -1
        ' The template is the first drawstak entry with a negative type whose function index
        ' equals funct_index. When funct_index is negative, truefindex is used directly. If no
        ' template is found, nothing is traced.
        If funct_index >= 0 Then
            '##################################################################################
            '       EXISITING SHAPE = DONT ADD A NEW ONE
            '##################################################################################
            For start_findex = 0 To drawstak_count - 1
                If drawstak_type(start_findex) < 0 Then
                    If drawstak_function_index(start_findex) = funct_index Then
                        drawstak_slot = start_findex
                        Exit For
                    End If
                End If
            Next
        Else
            drawstak_slot = truefindex
        End If
        If drawstak_slot < 0 Then Exit Sub

        '################################################################################
        '
        '#################################################################################
        For xit = 0 To sort_array_counter - 1
            'tally up handles
            sort_array_Ssing(xit) = -1 ' this is my handle array
        Next

        ' Each pass of this outer loop starts a new trace. It ends only when no object is left at
        ' state 1, or when a warning exits the sub.
        Do


            '###################################################################
            handle_index = -1
            bbl = 0
            ' The start object is the state-1 object with the largest box value in slot 0, the
            ' highest y. This makes the trace begin at the topmost point of the remaining objects.
            ' bbl counts the candidates.
            For xpos = 0 To sort_array_counter - 1
                If sort_array_byte(xpos) = 1 Then
                    handle_bear = sort_array_Psing(0, xpos)
                    bbl += 1
                    If handle_index < 0 Then
                        handle_index = xpos
                        max_bear = handle_bear
                    Else
                        If handle_bear > max_bear Then
                            handle_index = xpos
                            max_bear = handle_bear
                        End If
                    End If
                End If
            Next

            '####################################################################

            If handle_index < 0 Then Exit Sub
            ' bbl becomes the step budget for this trace: 121 steps per waiting object. For
            ' example, 4 waiting objects allow 484 steps before warning code 1 is raised.
            bbl = bbl * 121

            corr_bearing = 0
            '##########################################################
            Nor = sort_array_Msingg(0, handle_index)
            Sou = sort_array_Msingg(1, handle_index)
            Eas = sort_array_Msingg(2, handle_index)
            Wes = sort_array_Msingg(3, handle_index)
            '###########################################################################

            If Not rot_ang = 0 Then
                '############################################################
                '       load up single offset around object
                '############################################################
                loadup_canopy_MERGE(sort_xy_array(0, handle_index), sort_xy_array(1, handle_index),
                                    Nor, Sou, Eas, Wes)
                '###########################################################################
                'using the bearing of the sort array this gives the closest perimiter point
                For zit = 0 To xya_plot_array_count - 1
                    ' Under rotation bearing 0 is no longer the highest point. So the start
                    ' bearing is taken from the outline point with the largest y, and rot_ang is
                    ' subtracted to convert it back to the ellipse's own frame.
                    If zit = 0 Then
                        start_findex = zit
                        handle_bear = xya_plot_array(2, zit)
                    Else
                        If xya_plot_array(2, zit) > handle_bear Then
                            start_findex = zit
                            handle_bear = xya_plot_array(2, zit)
                        End If
                    End If
                Next
                ' xx1, yy1, zz1, xx2 and yy2 are not declared in this sub, so they are class-level
                ' scratch values that each step overwrites. corr_bearing is Int32, so the Double
                ' bearing is rounded when it is stored; for example, 44.6 becomes 45.
                xx1 = get_bearingd(sort_xy_array(0, handle_index), sort_xy_array(1, handle_index),
                                       xya_plot_array(1, start_findex), xya_plot_array(2, start_findex)) 'C3
                xx1 = xx1 - rot_ang

                If xx1 < 0 Then xx1 += 360
                corr_bearing = xx1
            End If


            ' Keeps the start bearing within 0 to 359 before it is copied into start_bearing.
            If corr_bearing >= 360 Then corr_bearing -= 360
            If corr_bearing < 0 Then corr_bearing += 360

            new_single_found = False

            '###################################################################
            last_corr_bearing = handle_index
            sort_array_byte(handle_index) = 2

            ' loop_max is a second cap: 120 steps per object plus 5, for example 485 for 4
            ' objects. It is decremented only on passes that reach the end of the inner loop.
            loop_max = sort_array_counter * 120 + 5 'D3
            loop_counter = 1
            start_bearing = corr_bearing ' e3
            ' Clearing xyz_pick_count drops any points left from an abandoned trace, so the pick
            ' list holds only the boundary now being traced.
            xyz_pick_count = 0
            turn_stop_bck = 0
            turn_bck_to = False
            Do
                '#########################
                bbl = bbl - 1
                ' Warning code 1 means the step budget ran out before the boundary closed.
                If bbl < 0 Then 'a3
                    global_warningzz(0) = 1
                    global_warningzz(2) = 1
                    Exit Sub
                End If
                '############################
                get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(corr_bearing,
                                                                        Nor, Sou, Eas, Wes, rot_ang)
                ' The outline point of the current object at corr_bearing, with rotation applied,
                ' is added to the pick list before checking whether it has run into another
                ' object.
                start_xpos = pixel_x + sort_xy_array(0, handle_index)
                start_ypos = pixel_y + sort_xy_array(1, handle_index)



                chk_array("xyz_pick", 50, 1, False)
                xyz_pick_array(0, xyz_pick_count) = start_xpos
                xyz_pick_array(1, xyz_pick_count) = start_ypos
                xyz_pick_count += 1

                temp_bool = False
                ' Objects at states 0, 1 and 2 can block the walk. Finished objects (3), set-aside
                ' objects (4) and the current object itself are skipped.
                For zit = 0 To sort_array_counter - 1
                    If zit = handle_index Then
                    Else
                        If sort_array_byte(zit) < 3 Then
                            '####################################################################
                            'first see if within window
                            '####################################################################
                            Bsing_chk = True
                            ' The box test is a quick reject. Only points inside an object's box
                            ' reach the exact ellipse test below.
                            If start_xpos < sort_array_Psing(3, zit) Then
                                Bsing_chk = False
                            End If
                            If start_xpos > sort_array_Psing(2, zit) Then
                                Bsing_chk = False
                            End If
                            If start_ypos > sort_array_Psing(0, zit) Then
                                Bsing_chk = False
                            End If
                            If start_ypos < sort_array_Psing(1, zit) Then
                                Bsing_chk = False
                            End If
                            '###########################################################
                            If Bsing_chk Then
                                '####################################################################
                                '               o need to get cen nor sou eas wes offset
                                '####################################################################
                                Anor = sort_array_Msingg(0, zit)
                                Asou = sort_array_Msingg(1, zit)
                                Aeas = sort_array_Msingg(2, zit)
                                Awes = sort_array_Msingg(3, zit)
                                '######################################################################
                                Ax = sort_xy_array(0, zit)
                                Ay = sort_xy_array(1, zit)
                                '##############################################################
                                ' first find abi for this object and the found pt
                                '##############################################################
                                xx1 = get_bearingd(Ax, Ay, start_xpos, start_ypos)
                                yy1 = get_distance_Doublee(Ax, Ay, start_xpos, start_ypos)

                                xx1 = xx1 - rot_ang  'do need as found on sortobject bearing can be bit off
                                If xx1 < 0 Then xx1 += 360

                                zz1 = get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(xx1,
                                                                                              Anor, Asou, Aeas, Awes, 0)

                                'first version using ellipses
                                If yy1 < zz1 Then 'if yy1 then found pt is within the sort ellipse

                                    ' rotate round to find edge point of obstacle circkle
                                    corr_bearing -= 2 'got to -2 as + bearing 3 each step
                                    ' The crossing lies between the last step and this one. The
                                    ' loop tries corr-2, corr-1 and corr, and takes the first of
                                    ' these that is inside; for example, a hit at 30 tries 28, 29
                                    ' and then 30. The third try recomputes the point already
                                    ' found inside, so the search always succeeds by then.
                                    If corr_bearing < 0 Then corr_bearing += 360
                                    For yit = 0 To 2
                                        get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(corr_bearing,
                                                                                                Nor, Sou, Eas, Wes, rot_ang)
                                        xx2 = pixel_x + sort_xy_array(0, handle_index)
                                        yy2 = pixel_y + sort_xy_array(1, handle_index)

                                        '##############################################################
                                        ' first find abi for this object and the found pt
                                        '##############################################################
                                        xx1 = get_bearingd(Ax, Ay, xx2, yy2)
                                        yy1 = get_distance_Doublee(Ax, Ay, xx2, yy2)

                                        xx1 = xx1 - rot_ang  'do need as found on sortobject bearing can be bit off
                                        If xx1 < 0 Then xx1 += 360

                                        zz1 = get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(xx1,
                                                                                                      Anor, Asou, Aeas, Awes, 0)

                                        If yy1 < zz1 Then
                                            X1 = xx2
                                            Y1 = yy2

                                            ' Marks the obstacle as touched by this trace, so a
                                            ' closed trace later turns it to 3 and an abandoned
                                            ' one returns it to 1.
                                            sort_array_byte(zit) = 2

                                            ' go back a bearing and find point
                                            corr_bearing -= 1
                                            If corr_bearing < 0 Then corr_bearing += 360
                                            get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(corr_bearing,
                                                                                                    Nor, Sou, Eas, Wes, rot_ang)
                                            start_xpos = pixel_x + sort_xy_array(0, handle_index)
                                            start_ypos = pixel_y + sort_xy_array(1, handle_index)

                                            If xyz_pick_count > 0 Then xyz_pick_count -= 1
                                            chk_array("xyz_pick", 50, 1, False)
                                            xyz_pick_array(0, xyz_pick_count) = start_xpos
                                            xyz_pick_array(1, xyz_pick_count) = start_ypos
                                            xyz_pick_count += 1

                                            '############################################################
                                            ' find resulting bear and dist from X1 TO X2 AND
                                            'rotate round    Y1
                                            Abear = get_bearingd(X1, Y1, start_xpos, start_ypos)
                                            Adist = get_distance_Doublee(X1, Y1, start_xpos, start_ypos)

                                            temp_bool = True
                                            Exit For
                                        End If 'yy1 < zz1 then

                                        corr_bearing += 1 'ADD  backwards one
                                        If corr_bearing >= 360 Then corr_bearing -= 360

                                    Next yit

                                End If

                            End If 'within window

                        End If ' check part of the loop
                    End If ' sort array is not main obstacle

                    If temp_bool = True Then Exit For 'GOT THE gp_eq OUT OF FOR

                Next zit

                '###################################################################################
                'so if backing flag useful
                '###################################################################################
                If temp_bool Then
                    'ADD  backwards one or two
                    temp_int = 5
                    ' The swing starts 5 degrees past Abear in coarse 5-degree steps.
                    ' turn_stop_step keeps the total swing so that a swing that never meets
                    ' anything can be stopped.
                    turn_stop_step = 0
                    back_chk = False
                    turn_bck_to = False

                    Apx = Abear + temp_int

                    Do
                        'get note actual bearing position
                        stop_xpos = get_ofst_x_dub(Apx, Adist) + X1
                        stop_ypos = get_ofst_y_dub(Apx, Adist) + Y1

                        ' Each swing position is tested against the other live objects with the
                        ' same box check and ellipse check used above.
                        For zit = 0 To sort_array_counter - 1
                            If zit = handle_index Then
                            Else
                                If sort_array_byte(zit) < 3 Then
                                    '###############################################################            
                                    Bsing_chk = True 'now just a stupid check to go further on
                                    If stop_xpos < sort_array_Psing(3, zit) Then
                                        Bsing_chk = False
                                    End If
                                    If stop_xpos > sort_array_Psing(2, zit) Then
                                        Bsing_chk = False
                                    End If
                                    If stop_ypos > sort_array_Psing(0, zit) Then
                                        Bsing_chk = False
                                    End If
                                    If stop_ypos < sort_array_Psing(1, zit) Then
                                        Bsing_chk = False
                                    End If
                                    '#################################################################
                                    If Bsing_chk Then
                                        '####################################################################
                                        '               o need to get cen nor sou eas wes offset
                                        '####################################################################
                                        Anor = sort_array_Msingg(0, zit)
                                        Asou = sort_array_Msingg(1, zit)
                                        Aeas = sort_array_Msingg(2, zit)
                                        Awes = sort_array_Msingg(3, zit)
                                        '######################################################################
                                        Ax = sort_xy_array(0, zit)
                                        Ay = sort_xy_array(1, zit)
                                        '##############################################################
                                        ' first find abi for this object and the found pt
                                        '##############################################################
                                        xx1 = get_bearingd(Ax, Ay, stop_xpos, stop_ypos)
                                        yy1 = get_distance_Doublee(Ax, Ay, stop_xpos, stop_ypos)
                                        xx1 = xx1 - rot_ang
                                        If xx1 < 0 Then xx1 += 360

                                        zz1 = get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(xx1,
                                                                                                      Anor, Asou, Aeas, Awes, 0)

                                        'first version using ellipses
                                        If yy1 < zz1 Then ' collision
                                            '##########################################################################################
                                            'need to do this still but it does make the go further on one be very centralised on the circle
                                            'without it yo can get snappy ones that go off at tangents if the go forward one step isnt right there
                                            '#############################################################################################
                                            If back_chk = False Then
                                                ' The first hit means a coarse step overshot. The
                                                ' swing backs up one coarse step and continues in
                                                ' 1-degree steps. stop_xpos is not recomputed here,
                                                ' so a later object in this same pass that also
                                                ' contains the point goes straight to the branch
                                                ' below.
                                                turn_stop_step -= temp_int
                                                Apx -= temp_int
                                                temp_int = 1
                                                back_chk = True
                                            Else


                                                ' A hit in fine steps means the neighbour's edge was
                                                ' found, and that neighbour becomes the new current
                                                ' object. For example, a coarse hit at Abear+15
                                                ' backs up to +10 and then tests +11, +12, and so
                                                ' on. A fine hit at +13 records the clear point at
                                                ' +12, because turn_stop_step is then positive.
                                                sort_array_byte(zit) = 2
                                                If turn_stop_step > 0 Then
                                                    'here go back one step
                                                    '########################################################
                                                    '       wasnt like this in faN
                                                    '########################################################
                                                    Apx -= temp_int
                                                    If Apx < 0 Then Apx += 360
                                                    stop_xpos = get_ofst_x_dub(Apx, Adist) + X1
                                                    stop_ypos = get_ofst_y_dub(Apx, Adist) + Y1

                                                    chk_array("xyz_pick", 50, 1, False)
                                                    xyz_pick_array(0, xyz_pick_count) = stop_xpos
                                                    xyz_pick_array(1, xyz_pick_count) = stop_ypos
                                                    xyz_pick_count += 1
                                                End If


                                                ' The entry bearing on the neighbour is the bearing
                                                ' from its centre to the hit point, rounded up onto
                                                ' the 3-degree grid and always moved forward. For
                                                ' example, 100.4 becomes Int(103.4/3)*3 = 102, 99
                                                ' also becomes 102, and 358 becomes 360.
                                                corr_bearing = Int(((xx1 + 3) / 3)) * 3

                                                'GET BEAR DONE GOOD    
                                                get_TRUE_xy_offsets_and_radius_from_true_ellipse_anglee(corr_bearing,
                                                                                                        Anor, Asou, Aeas, Awes, rot_ang)
                                                start_xpos = pixel_x + sort_xy_array(0, zit)
                                                start_ypos = pixel_y + sort_xy_array(1, zit)
                                                '########################################################################################

                                                If sort_array_Ssing(zit) < 0 Then
                                                    sort_array_Ssing(zit) = corr_bearing
                                                End If

                                                ' new_single_found stays True through the pass that
                                                ' lands on the new object. This stops the
                                                ' entry-bearing check below from firing on the very
                                                ' bearing just stored.
                                                new_single_found = True
                                                handle_index = zit


                                                'now sets up so just turn anyway in time worry in act it cos when shape is made then can del
                                                loop_counter += 1 ' need to go to going backwards and getting here
                                                'straight away
                                                '#################################################################################
                                                Nor = sort_array_Msingg(0, handle_index)
                                                Sou = sort_array_Msingg(1, handle_index)
                                                Eas = sort_array_Msingg(2, handle_index)
                                                Wes = sort_array_Msingg(3, handle_index)
                                                '####################################################################################
                                                turn_bck_to = True
                                                Exit Do


                                            End If

                                        End If


                                    End If
                                End If
                            End If

                        Next zit

                        '###################################################################################
                        'if get here and cancenobelecre step has been made so go no further
                        '###################################################################################
                        If turn_bck_to = True Then
                            Exit Do
                        End If
                        '#################################################################################


                        ' FINALLY addf one and keed going or stop here we need adif of three off for angle here
                        turn_stop_step += temp_int
                        Apx += temp_int
                        ' Warning code 3 means the swing turned more than 360 degrees without
                        ' meeting an edge.
                        If turn_stop_step > 360 Then
                            global_warningzz(0) = 1
                            global_warningzz(2) = 3
                            Exit Sub
                        End If

                    Loop ' do until -  try next bearing step

                End If 'temp_bool TRUE

                '####################### stop loop ###########################

                'a10 is the original bearing = bearing
                onoff_bearing = start_bearing - corr_bearing
                ' Folds the difference into the smaller angle between the two bearings. For
                ' example, start 0 and current 358 give 2, which counts as back at the start.
                ' Start 10 and current 200 give 170.
                If onoff_bearing < 0 Then onoff_bearing += 360
                If onoff_bearing > 180 Then
                    onoff_bearing = 360 - onoff_bearing
                End If

                ' The trace closes only when it is on the start object, within 3 degrees of the
                ' start bearing, and turn_stop_bck is over 90. turn_stop_bck grows only on normal
                ' 3-degree advances and is not reset when the trace hops, so a trace cannot close
                ' during its first 31 advances.
                If onoff_bearing <= 3 Then
                    If last_corr_bearing = handle_index Then
                        If turn_stop_bck > 90 Then

                            ' When the trace closes, touched objects become finished and set-aside
                            ' objects go back to waiting, so they can start a later trace. All
                            ' entry bearings are cleared. With ignore_singles True the flags still
                            ' advance but no boundary is stored, because store_canopy_batch is the
                            ' only store in this sub.
                            For zit = 0 To sort_array_counter - 1
                                If sort_array_byte(zit) = 2 Then sort_array_byte(zit) = 3  'confirm its a tryed
                                If sort_array_byte(zit) = 4 Then sort_array_byte(zit) = 1  'a new single to get done
                                sort_array_Ssing(zit) = -1
                            Next
                            If ignore_singles = False Then
                                store_canopy_batch()
                            End If
                            Exit Do
                        End If
                    End If
                End If

                '##############################################################
                If new_single_found = False Then
                    ' The trace has gone all the way round this object back to where it entered,
                    ' without closing at the start. Touched objects return to waiting, and the
                    ' current object is set to 4 so that the next outer pass starts elsewhere. The
                    ' points gathered so far are dropped when the next trace resets the pick
                    ' count.
                    If sort_array_Ssing(handle_index) >= 0 Then
                        If sort_array_Ssing(handle_index) = corr_bearing Then
                            turn_bck_to = False
                            For zit = 0 To sort_array_counter - 1
                                If sort_array_byte(zit) = 2 Then sort_array_byte(zit) = 1  'a tryed get done again
                                sort_array_Ssing(zit) = -1
                            Next

                            sort_array_byte(handle_index) = 4
                            Exit Do
                        End If
                    End If
                End If
                '##############################################################################
                If turn_bck_to = False Then
                    ' This is the normal advance. turn_stop_bck rises by 3 each time, and
                    ' new_single_found is cleared so the entry-bearing check applies from the next
                    ' pass on.
                    corr_bearing += 3
                    If corr_bearing >= 360 Then
                        corr_bearing -= 360
                    End If
                    turn_stop_bck += 3
                    new_single_found = False
                Else
                    turn_bck_to = False
                End If


                loop_max -= 1
                ' The loop_max cap reuses warning code 1, the same as the step-budget cap.
                If loop_max < 0 Then 'a3
                    global_warningzz(0) = 1
                    global_warningzz(2) = 1
                    Exit Sub
                End If

            Loop

        Loop
        '#########################################################


    End Sub

    ''' <summary>
    ''' Appends one drawstak entry for the finished trace at index drawstak_count, then increases
    ''' the count. diam(0) is read before the points are appended, so it is the start offset in
    ''' xy_drawstakk; diam(1) is the point count. For example, with xy_drawstak_count at 200 and 40
    ''' picks, diam(0) is 200, the points fill 200 to 239, and the count ends at 240.
    ''' </summary>
    Private Sub store_canopy_batch()


        chk_array("drawstak", 15, 1, False)

        'These will basically all be the same

        drawstak_widx(drawstak_count) = drawstak_widx(drawstak_slot)
        drawstak_on(drawstak_count) = drawstak_on(drawstak_slot)
        drawstak_layer(drawstak_count) = drawstak_layer(drawstak_slot)
        drawstak_colour(drawstak_count) = drawstak_colour(drawstak_slot)

        drawstak_type(drawstak_count) = my_flags.xya_circle_STRT
        drawstak_diam(0, drawstak_count) = xy_drawstak_count
        drawstak_diam(1, drawstak_count) = xyz_pick_count
        drawstak_diam(2, drawstak_count) = 3 'bearing step
        drawstak_hatch_on(drawstak_count) = drawstak_hatch_on(drawstak_slot)
        drawstak_hatch_col_onn(drawstak_count) = drawstak_hatch_col_onn(drawstak_slot)
        drawstak_hatch_cola(drawstak_count) = drawstak_hatch_cola(drawstak_slot)
        drawstak_hatch_name(drawstak_count) = drawstak_hatch_name(drawstak_slot)
        drawstak_hatch_laya(drawstak_count) = drawstak_hatch_laya(drawstak_slot)
        drawstak_hatch_scale(drawstak_count) = drawstak_hatch_scale(drawstak_slot)
        drawstak_hatch_angle(drawstak_count) = drawstak_hatch_angle(drawstak_slot)

        drawstak_count += 1
        '##################################################################################
        For gp_merge_int = 0 To xyz_pick_count - 1

            ' gp_merge_int is not local to this sub, so it is a class-level value that this loop
            ' overwrites.
            chk_array("xy_drawstak", 5, 1, False)
            xy_drawstakk(0, xy_drawstak_count) = xyz_pick_array(0, gp_merge_int)
            xy_drawstakk(1, xy_drawstak_count) = xyz_pick_array(1, gp_merge_int)
            xy_drawstak_count += 1
        Next
        '##################################################################################


    End Sub

    'here map is an array oif 0=type
    ' 1=GPX 2=GPY

    Friend Sub do_global_circle_mergey(freke As Int16, funct_index As Int32, truefindex As Int32, ignore_singles As Boolean)
        ' function works on band 2 and band 1
        ' population starts with band 1 being things not yet done
        ' wen band two == end
        ' do band three != band 2
        ' make a circle 
        ' go back to band 1
        '############################################################################

        '#############################################################################

        'band 2 is o lets get one

        'find the centre point to scatter from    
        On Error GoTo Erro_catcher

        ' frek_flag is the group size that a group must exceed before scatteee draws it. It is 0
        ' normally, so even a single circle gets an outline, and 1 with ignore_singles, so lone
        ' circles are skipped.
        Dim frek_flag As Int16 = 0
        If ignore_singles Then
            frek_flag = 1
        End If

        Dim gp As Int32
        Dim gp_eq As Int32
        Dim sec1_flag As Boolean
        Dim xit As Int32

        Dim min_pick As Int32
        Dim min_zz As Int16 = 0
        Dim xy_count As Int32 = 0 'WILL BE OBVIOUSLY OVER 3 NOW
        '############################################################################
        drawstak_slot = -1
        If funct_index >= 0 Then
            '##################################################################################
            '       EXISITING SHAPE = DONT ADD A NEW ONE
            '##################################################################################
            For xit = 0 To drawstak_count - 1
                If drawstak_type(xit) < 0 Then
                    If drawstak_function_index(xit) = funct_index Then
                        drawstak_slot = xit
                        Exit For
                    End If
                End If
            Next
        Else
            drawstak_slot = truefindex
        End If
        ' The template lookup is the same as in the canopy trace. Without a template, nothing is
        ' grouped or drawn.
        If drawstak_slot < 0 Then Exit Sub
        '##############################################################
        Do
            '#########################################################################
            'lets change to checking number of points here before doing the shape
            '###########################################################################

            gp_eq = -1
            ' States in sort_array_byte here are: 1 not reached, 2 reached but neighbours not yet
            ' checked, 3 in the current group and checked, 0 already drawn. This scan covers
            ' indices 1 to sort_array_counter, unlike the canopy trace, which uses 0 to
            ' sort_array_counter - 1. Each pass takes the first 2 and marks it 3; the branch
            ' further down then marks its overlapping neighbours 2, so the group spreads outward.
            For gp = 1 To sort_array_counter
                If sort_array_byte(gp) = 2 Then
                    sort_array_byte(gp) = 3

                    min_pick = gp  'change for merge
                    gp_eq = gp
                    xy_count = 1 'only one point needed

                    '###################################   @@@@@@@@@@@@@@@@@
                    'ssing is center x ypos
                    'sort array byte isnt changed
                    '####################################   @@@@@@@@@@@@@@@@@@
                    Exit For
                End If
            Next

            ' No object is left at state 2, so the group of 3s is complete. It is copied out and
            ' drawn, then the next group is seeded. On a first call with no 2 present, this branch
            ' runs with an empty group, which is never drawn because 0 does not exceed frek_flag,
            ' and then seeds the first group.
            If gp_eq = -1 Then
                '###################################
                min_zz = 0
                circs_total = 0
                For gp = 1 To sort_array_counter
                    If sort_array_byte(gp) = 3 Then
                        circs_total += 1
                    End If
                Next
                ' ReDim without Preserve clears circs_xy. An upper bound of circs_total gives one
                ' spare row beyond those the loop below fills.
                ReDim circs_xy(5, circs_total)

                circs_total = 0
                For gp = 1 To sort_array_counter
                    If sort_array_byte(gp) = 3 Then
                        min_zz += 1
                        sort_array_byte(gp) = 0
                        circs_xy(0, circs_total) = sort_xy_array(0, gp)
                        circs_xy(1, circs_total) = sort_xy_array(1, gp)
                        circs_xy(2, circs_total) = sort_array_Ssing(gp)
                        circs_total += 1
                        xy_count += 1
                    End If
                Next

                ' For example, take circles A(0,0) r5, B(8,0) r4 and C(30,0) r2, with A seeded. B
                ' joins because 8 <= 9, but C is 30 from A and 22 from B, so the group is A and B.
                ' C then forms its own group of one, which is drawn only when ignore_singles is
                ' False.
                If circs_total > frek_flag Then
                    scatteee(freke)
                End If


                '###############################################################################

                sec1_flag = False
                '##############################################################################
                '              
                '#####################################################################################
                For gp = 1 To sort_array_counter
                    ' Seeds the next group with the first waiting circle. If none is left, all
                    ' groups are done.
                    If sort_array_byte(gp) = 1 Then
                        sort_array_byte(gp) = 2
                        sec1_flag = True
                        Exit For
                    End If
                Next

                If sec1_flag = False Then Exit Do

            Else
                Dim go As Double
                For gp = 1 To sort_array_counter

                    If sort_array_byte(gp) = 1 Then
                        '##################################################
                        'if not a collision with found - so if outside the j/gp_eq circle add to the loop
                        '#######################################################
                        go = get_distance_Doublee(sort_xy_array(0, gp_eq), sort_xy_array(1, gp_eq),
                                                  sort_xy_array(0, gp), sort_xy_array(1, gp))
                        ' In this sub sort_array_Ssing is read as each circle's radius. Circles
                        ' that touch also join: radii 5 and 4 with centres 9 apart merge, but 9.1
                        ' apart do not.
                        If go <= sort_array_Ssing(gp) + sort_array_Ssing(gp_eq) Then
                            sort_array_byte(gp) = 2
                        End If
                    End If
                Next
            End If

        Loop

        ' circs_xy is shrunk once every group has been drawn.
        ReDim circs_xy(5, 0)
        Exit Sub

' The handler holds no statements and falls through to End Sub. A runtime error therefore ends the
' merge quietly, leaving any flags and drawstak entries already written.
Erro_catcher:
        'not behaving as checked ahead of time for wintin

    End Sub

    ''' <summary>
    ''' Walks around the circles in circs_xy, whose rows hold x, y and radius, in half-degree steps.
    ''' Whenever the walk point falls inside another circle, the walk moves onto that circle, so the
    ''' path follows the group's outer edge. Every freq-th clear point is kept in xya_plot_array and
    ''' stored as one drawstak entry.
    ''' </summary>
    Private Sub scatteee(freq As Int16)
        Dim stpgp As Int32
        Dim min_distant As Double  ' took int32 away
        ' gp, go, from, last_from and looper are Int16, so these loops hold only while circs_total
        ' and freq stay within 32767.
        Dim gp, go As Int16
        Dim goer As Double
        Dim si As Single
        Dim from As Int16
        Dim last_from As Int16
        Dim jump_back As Int16
        Dim Blok As Boolean

        Dim looper As Int16
        Dim dix, diy, hit_dist As Double
        Dim goi As Int16
        '######################################################################################
        xya_plot_array_count = 0 'indexer
        '#########################################################
        stpgp = 0 'general counter for loop
        goer = 270
        from = 0
        last_from = -1
        jump_back = -1
        si = 0
        goi = 0
        ' The walk starts on the circle whose point at bearing 270 has the smallest x. With a
        ' single circle, goi stays 0.
        If circs_total > 1 Then
            min_distant = circs_xy(0, 0) + get_ofst_x_dub(270, circs_xy(2, 0)) 'temp value to keep track off
            For gp = 1 To circs_total - 1
                dix = circs_xy(0, gp) + get_ofst_x_dub(270, circs_xy(2, gp))
                If dix < min_distant Then
                    min_distant = dix
                    goi = gp
                End If
            Next
        End If
        from = goi
        last_from = -1
        goer = 270
        ' looper starts at freq, so the first clear step is recorded.
        looper = freq ' start off with a loop
        Do
            ' Both offsets come from the same bearing and radius; x adds its offset while y
            ' subtracts it.
            dix = circs_xy(0, from) + get_ofst_x_dub(goer, circs_xy(2, from))
            diy = circs_xy(1, from) - get_ofst_y_dub(goer, circs_xy(2, from))

            Blok = False
            If circs_total > 1 Then
                For go = 0 To circs_total - 1
                    If from = go Then 'is from
                    Else
                        ' The circle just left is skipped while jump_back counts down from 20,
                        ' once per step. It is cleared on the 21st step, 10.5 degrees on, which
                        ' keeps the walk from being thrown straight back at the crossing point.
                        If last_from = go Then 'is last back
                            jump_back -= 1
                            If jump_back < 0 Then last_from = -1
                        Else
                            hit_dist = get_distance_Doublee(dix, diy, circs_xy(0, go), circs_xy(1, go))
                            ' Only points strictly inside another circle cause a hop; a point
                            ' exactly on its edge does not.
                            If hit_dist < circs_xy(2, go) Then 'need second condition similar
                                ' The new bearing is the walk point as seen from the hit circle's
                                ' centre, with both y values negated to match the subtraction used
                                ' for diy. The walk then carries on around the new circle from
                                ' that spot.
                                goer = get_bearingd(circs_xy(0, go), circs_xy(1, go) * -1, dix, diy * -1)
                                Blok = True
                                last_from = from
                                jump_back = 20
                                from = go
                                ' Setting looper to freq makes the first clear step after a hop
                                ' get recorded.
                                looper = freq  'this replace the scatter function as only really need 2 points form the circle 3 can overlap the walls/intersect
                                '####################################################################################

                                Exit For
                            End If
                        End If

                    End If
                Next
            End If
            '###################################################################################

            If Blok = False Then
                ' Only clear steps count toward thinning. For example, with freq 4 the steps
                ' recorded are the 1st, 5th, 9th, and so on, counted from the start or from the
                ' last hop.
                looper += 1
                If looper >= freq Then
                    looper = 0
                    'fix and only add one point as we care really only about bearings between the points
                    '0 created by spurs is the main problem with extra error       6015
                    chk_array("xya_redim", 50, 1, False)
                    xya_plot_array(0, xya_plot_array_count) = 0
                    xya_plot_array(1, xya_plot_array_count) = dix
                    xya_plot_array(2, xya_plot_array_count) = diy
                    xya_plot_array_count += 1
                    '###################################################################################
                End If
            End If
            '###########################################################################################


            stpgp += 1
            ' si adds up the degrees walked over all circles and is never wrapped. goer is the
            ' bearing on the current circle.
            goer += 0.5
            si += 0.5

            ' Int keeps 359.5 as it is, and 360.0 wraps to 0.
            If Int(goer) > 359 Then
                goer -= 360
            End If

            ' The walk stops only on the start circle, after more than 355 degrees walked in
            ' total, with the bearing in the 3 degrees just below the starting 270. For a single
            ' circle this happens after 714 steps, at goer 267 with si 357.
            If from = goi Then
                If si > 355 Then
                    If goer >= 267 And goer < 270 Then
                        Exit Do
                    End If
                End If
            End If

            ' Warning code 2/1 is raised after 90000 steps, 45000 degrees, and the sub returns
            ' without storing anything.
            If stpgp = 90000 Then
                global_warningzz(0) = 2
                global_warningzz(2) = 1
                Exit Sub
            End If

        Loop

        ' At least two points are needed before a shape is stored.
        If xya_plot_array_count < 2 Then Exit Sub
        '############################################################################
        chk_array("drawstak", 5, 1, False)

        'These will basically all be the same

        drawstak_widx(drawstak_count) = drawstak_widx(drawstak_slot)
        drawstak_on(drawstak_count) = drawstak_on(drawstak_slot)
        drawstak_layer(drawstak_count) = drawstak_layer(drawstak_slot)
        drawstak_colour(drawstak_count) = drawstak_colour(drawstak_slot)

        drawstak_type(drawstak_count) = my_flags.xya_circle_STRT
        ' As in store_canopy_batch, diam(0) is the start offset in xy_drawstakk, read before the
        ' points are appended. diam(1) is the point count, and diam(2) is set to 3.
        drawstak_diam(0, drawstak_count) = xy_drawstak_count
        drawstak_diam(1, drawstak_count) = xya_plot_array_count
        drawstak_diam(2, drawstak_count) = 3 'bearing step
        drawstak_hatch_on(drawstak_count) = drawstak_hatch_on(drawstak_slot)
        drawstak_hatch_col_onn(drawstak_count) = drawstak_hatch_col_onn(drawstak_slot)
        drawstak_hatch_cola(drawstak_count) = drawstak_hatch_cola(drawstak_slot)
        drawstak_hatch_name(drawstak_count) = drawstak_hatch_name(drawstak_slot)
        drawstak_hatch_laya(drawstak_count) = drawstak_hatch_laya(drawstak_slot)
        drawstak_hatch_scale(drawstak_count) = drawstak_hatch_scale(drawstak_slot)
        drawstak_hatch_angle(drawstak_count) = drawstak_hatch_angle(drawstak_slot)

        drawstak_count += 1


        '############################################################################

        '##################################################################################
        For gp = 0 To xya_plot_array_count - 1

            chk_array("xy_drawstak", 5, 1, False)
            xy_drawstakk(0, xy_drawstak_count) = xya_plot_array(1, gp)
            xy_drawstakk(1, xy_drawstak_count) = xya_plot_array(2, gp)
            xy_drawstak_count += 1
        Next
        '##################################################################################

    End Sub

    ''' <summary>
    ''' Adds a copy of the current row as a new row and marks both the database and the edits as
    ''' changed. The handler runs only when chk_fields_exist_message passes and a row is selected.
    ''' </summary>
    Private Sub Button35_Click(sender As Object, e As EventArgs) Handles list_cop_but.Click

        If Not chk_fields_exist_message("") Then Exit Sub
        If current_index < 0 Then Exit Sub

        ' Each remover takes the result of the one before it, so the new row carries none of what
        ' any of the three removes.
        Dim row_text As String = remove_xyzz(data(current_index))
        row_text = remove_photos(row_text)
        row_text = remove_any_clear_on_copy(row_text)

        add_anew_rowww(row_text)

        changez_database = True
        edit_changes_mada = True

    End Sub

    ''' <summary>
    ''' Performs the same row copy with the removers in a different order. Unlike the list_cop_but
    ''' handler, it leaves changez_database and edit_changes_mada as they were.
    ''' </summary>
    Private Sub Button42_Click(sender As Object, e As EventArgs) Handles Button42.Click

        If Not chk_fields_exist_message("") Then Exit Sub
        If current_index < 0 Then Exit Sub

        Dim row_text As String = remove_xyzz(data(current_index))
        row_text = remove_any_clear_on_copy(row_text)
        row_text = remove_photos(row_text)

        add_anew_rowww(row_text)

    End Sub

End Class
