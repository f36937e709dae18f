' Rearranges the main area so it shows one, two or three of the list, edit and map views, either
' side by side or stacked. set_screen_layoutt can first record the current slot sizes as
' percentages of main_pana, keyed by the view in each slot and by two-slot or three-slot layout.
' It then moves the view panels into the three slot panels, docks them, and sizes the docked slots
' from those stored percentages. orient_hoz and win_1_stat to win_3_stat (0 list, 1 edit, 2 map,
' -1 unused) describe the layout on screen. They are read by the size capture and
' is_edit_scrn_in_vieww, and overwritten only after the panels are rearranged, so they stay in
' step with the screen between calls. The small helpers switch to a single edit or map view, or
' report whether the edit view is showing.
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Lays out main_pana for the views in wn1, wn2 and wn3, where a negative value means no view;
    ''' the count of non-negative arguments picks one, two or three slots, with wn1 going into
    ''' main_1_pana, wn2 into main_2_pana and wn3 into main_3_pana. new_orien_hoz True places the
    ''' slots side by side and False stacks them. ignore_save_sizes True skips the size capture, so
    ''' the percentages stored by earlier calls are used unchanged.
    ''' </summary>
    Friend Sub set_screen_layoutt(ByVal ignore_save_sizes As Boolean, ByVal new_orien_hoz As Boolean, ByVal wn1 As Int16, Optional ByVal wn2 As Int16 = -1, Optional ByVal wn3 As Int16 = -1)

        ' Hidden while views are reparented and resized, and shown again at the end of the Try
        ' or in the Catch.
        main_pana.Visible = False
        Call set_note_butcol()
        ' These three flags are set before any panel moves and are cleared only after the Try
        ' block, on both the success and the exception path.
        ignore_dsp_list_screen = True
        ignore_dsp_edit_screen = True
        ignore_dsp_map_screen = True

        Try

            Dim dummy__win_alloc As Int16 = 0

            ' Captures the layout still on screen, as described by win_N_stat and orient_hoz,
            ' before those are overwritten further down. Each occupied slot's size along the old
            ' orientation becomes a percentage of main_pana and is stored under the view in that
            ' slot; for example a 300 pixel slot in a 1000 pixel main_pana gives 100 / (1000 /
            ' 300) = 30.
            If Not ignore_save_sizes Then
                dummy__win_alloc = 0
                If win_1_stat >= 0 Then dummy__win_alloc += 1
                If win_2_stat >= 0 Then dummy__win_alloc += 1
                If win_3_stat >= 0 Then dummy__win_alloc += 1

                ' A single view fills main_pana, so there is no split size to record.
                If dummy__win_alloc = 1 Then '1 windows allocated currently
                End If
                ' Both slots are recorded, including main_2_pana, which is docked Fill. Each view
                ' therefore keeps its own two-slot share, but that share is only read back when
                ' the view is placed first, in main_1_pana.
                If dummy__win_alloc = 2 Then '2 windows allocated currently
                    If win_1_stat = 0 Then
                        If orient_hoz = True Then
                            ' The / operator yields a Double, so a zero-width slot gives an
                            ' infinite ratio and a stored value of 0, which is lifted to the
                            ' minimum when the share is next used.
                            scrn_list_2sr_percentage = (100 / (main_pana.Width / main_1_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_list_2sr_percentage = (100 / (main_pana.Height / main_1_pana.Height))
                        End If
                    End If
                    If win_1_stat = 1 Then
                        If orient_hoz = True Then
                            scrn_edit_2sr_percentage = (100 / (main_pana.Width / main_1_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_edit_2sr_percentage = (100 / (main_pana.Height / main_1_pana.Height))
                        End If
                    End If
                    If win_1_stat = 2 Then
                        If orient_hoz = True Then
                            scrn_map_2sr_percentage = (100 / (main_pana.Width / main_1_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_map_2sr_percentage = (100 / (main_pana.Height / main_1_pana.Height))
                        End If
                    End If

                    If win_2_stat = 0 Then
                        If orient_hoz = True Then
                            scrn_list_2sr_percentage = (100 / (main_pana.Width / main_2_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_list_2sr_percentage = (100 / (main_pana.Height / main_2_pana.Height))
                        End If
                    End If
                    If win_2_stat = 1 Then
                        If orient_hoz = True Then
                            scrn_edit_2sr_percentage = (100 / (main_pana.Width / main_2_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_edit_2sr_percentage = (100 / (main_pana.Height / main_2_pana.Height))
                        End If
                    End If
                    If win_2_stat = 2 Then
                        If orient_hoz = True Then
                            scrn_map_2sr_percentage = (100 / (main_pana.Width / main_2_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_map_2sr_percentage = (100 / (main_pana.Height / main_2_pana.Height))
                        End If
                    End If
                End If
                ' With three slots, main_3_pana is recorded too, and its view's three-slot share
                ' receives whatever the fill area measured.
                If dummy__win_alloc = 3 Then '3 windows allocated currently
                    If win_1_stat = 0 Then
                        If orient_hoz = True Then
                            scrn_list_3sr_percentage = (100 / (main_pana.Width / main_1_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_list_3sr_percentage = (100 / (main_pana.Height / main_1_pana.Height))
                        End If

                    End If
                    If win_1_stat = 1 Then
                        If orient_hoz = True Then
                            scrn_edit_3sr_percentage = (100 / (main_pana.Width / main_1_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_edit_3sr_percentage = (100 / (main_pana.Height / main_1_pana.Height))
                        End If
                    End If
                    If win_1_stat = 2 Then
                        If orient_hoz = True Then
                            scrn_map_3sr_percentage = (100 / (main_pana.Width / main_1_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_map_3sr_percentage = (100 / (main_pana.Height / main_1_pana.Height))
                        End If
                    End If

                    If win_2_stat = 0 Then
                        If orient_hoz = True Then
                            scrn_list_3sr_percentage = (100 / (main_pana.Width / main_2_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_list_3sr_percentage = (100 / (main_pana.Height / main_2_pana.Height))
                        End If
                    End If
                    If win_2_stat = 1 Then
                        If orient_hoz = True Then
                            scrn_edit_3sr_percentage = (100 / (main_pana.Width / main_2_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_edit_3sr_percentage = (100 / (main_pana.Height / main_2_pana.Height))
                        End If
                    End If
                    If win_2_stat = 2 Then
                        If orient_hoz = True Then
                            scrn_map_3sr_percentage = (100 / (main_pana.Width / main_2_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_map_3sr_percentage = (100 / (main_pana.Height / main_2_pana.Height))
                        End If
                    End If

                    If win_3_stat = 0 Then
                        If orient_hoz = True Then
                            scrn_list_3sr_percentage = (100 / (main_pana.Width / main_3_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_list_3sr_percentage = (100 / (main_pana.Height / main_3_pana.Height))
                        End If
                    End If
                    If win_3_stat = 1 Then
                        If orient_hoz = True Then
                            scrn_edit_3sr_percentage = (100 / (main_pana.Width / main_3_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_edit_3sr_percentage = (100 / (main_pana.Height / main_3_pana.Height))
                        End If
                    End If
                    If win_3_stat = 2 Then
                        If orient_hoz = True Then
                            scrn_map_3sr_percentage = (100 / (main_pana.Width / main_3_pana.Width))
                        End If
                        If orient_hoz = False Then
                            scrn_map_3sr_percentage = (100 / (main_pana.Height / main_3_pana.Height))
                        End If
                    End If
                End If

            End If 'note ifnot ignore save
            ' Slots dock against the left edge for a side-by-side layout and against the top for a
            ' stacked one; in each branch the last visible slot takes DockStyle.Fill instead.
            Dim new_dock_a As New DockStyle
            new_dock_a = Nothing

            new_dock_a = Windows.Forms.DockStyle.Left
            If new_orien_hoz = False Then new_dock_a = Windows.Forms.DockStyle.Top

            ' Every view button is reset to WhiteSmoke, and the branches below mark the active one
            ' Orange, using lem_but for any split layout.
            list_but.BackColor = Color.WhiteSmoke
            edit_but.BackColor = Color.WhiteSmoke
            map_but.BackColor = Color.WhiteSmoke
            lem_but.BackColor = Color.WhiteSmoke

            ' The new slot count comes from the arguments alone; a -1, the default for wn2 and
            ' wn3, leaves that slot unused.
            dummy__win_alloc = 0
            If wn1 >= 0 Then dummy__win_alloc += 1
            If wn2 >= 0 Then dummy__win_alloc += 1
            If wn3 >= 0 Then dummy__win_alloc += 1

            ' One slot: main_1_pana fills main_pana while the other slots and both splitters are
            ' hidden. When wn1 is 0, 1 or 2, the two views not shown are still moved into the
            ' hidden slots, so each view panel keeps a slot as its parent.
            If dummy__win_alloc = 1 Then '1 windows allocated currently
                main_1_pana.Visible = True 'in theory already visible
                mp2_split.Visible = False
                main_2_pana.Visible = False
                mp1_split.Visible = False
                main_3_pana.Visible = False
                main_1_pana.Dock = Windows.Forms.DockStyle.Fill
                If wn1 = 0 Then
                    list_but.BackColor = Color.Orange
                    list_pana.Parent = main_1_pana
                    edit_pana.Parent = main_2_pana
                    map_pana.Parent = main_3_pana
                End If
                If wn1 = 1 Then
                    edit_but.BackColor = Color.Orange
                    list_pana.Parent = main_2_pana
                    edit_pana.Parent = main_1_pana
                    map_pana.Parent = main_3_pana
                End If
                If wn1 = 2 Then
                    map_but.BackColor = Color.Orange
                    list_pana.Parent = main_3_pana
                    edit_pana.Parent = main_2_pana
                    map_pana.Parent = main_1_pana
                End If


                ' The new state is written only here, after the panels are in place, so the next
                ' call's size capture reads this layout.
                orient_hoz = new_orien_hoz
                win_1_stat = wn1 '       0 = list;  1= edit;  2=map
                win_2_stat = -1
                win_3_stat = -1
            End If

            ' Two slots: main_1_pana is docked with mp1_split against the chosen edge and
            ' main_2_pana fills the rest; main_3_pana stays hidden and holds the view not shown.
            If dummy__win_alloc = 2 Then '2 windows allocated currently
                lem_but.BackColor = Color.Orange
                mp2_split.Visible = False
                main_3_pana.Visible = False

                main_2_pana.Visible = True 'in theory already visible
                mp1_split.Visible = True
                main_1_pana.Visible = True

                main_1_pana.Dock = new_dock_a
                mp1_split.Dock = new_dock_a
                mp1_split.Size = New Size(13, 13) ' Mono keeps the old size when the dock changes
                main_2_pana.Dock = Windows.Forms.DockStyle.Fill

                ' Only the first slot is sized explicitly, so only its view's share is clamped to
                ' 15 to 85 percent, which leaves the Fill slot at least about 15 percent less the
                ' splitter.
                If wn1 = 0 Then
                    If scrn_list_2sr_percentage > 85 Then scrn_list_2sr_percentage = 85
                    If scrn_list_2sr_percentage < 15 Then scrn_list_2sr_percentage = 15
                End If
                If wn1 = 1 Then
                    If scrn_edit_2sr_percentage > 85 Then scrn_edit_2sr_percentage = 85
                    If scrn_edit_2sr_percentage < 15 Then scrn_edit_2sr_percentage = 15
                End If
                If wn1 = 2 Then
                    If scrn_map_2sr_percentage > 85 Then scrn_map_2sr_percentage = 85
                    If scrn_map_2sr_percentage < 15 Then scrn_map_2sr_percentage = 15
                End If

                ' These flags track which views got a visible slot, so the remaining view can be
                ' parked in the hidden main_3_pana.
                Dim lc__lst As Boolean = False
                Dim lc__edt As Boolean = False
                Dim lc__map As Boolean = False

                ' In a single-line If, everything after Then, including the nested If, runs only
                ' when the first condition holds. For example, main_pana 1000 wide with a list
                ' share of 40 gives main_1_pana 1000 / 100 * 40 = 400 pixels.
                If wn1 = 0 Then list_pana.Parent = main_1_pana : lc__lst = True : If new_orien_hoz = True Then main_1_pana.Width = main_pana.Width / 100 * scrn_list_2sr_percentage
                If wn1 = 1 Then edit_pana.Parent = main_1_pana : lc__edt = True : If new_orien_hoz = True Then main_1_pana.Width = main_pana.Width / 100 * scrn_edit_2sr_percentage
                If wn1 = 2 Then map_pana.Parent = main_1_pana : lc__map = True : If new_orien_hoz = True Then main_1_pana.Width = main_pana.Width / 100 * scrn_map_2sr_percentage

                ' The stacked case sets Height instead of Width from the same two-slot share.
                If wn1 = 0 Then If new_orien_hoz = False Then main_1_pana.Height = main_pana.Height / 100 * scrn_list_2sr_percentage
                If wn1 = 1 Then If new_orien_hoz = False Then main_1_pana.Height = main_pana.Height / 100 * scrn_edit_2sr_percentage
                If wn1 = 2 Then If new_orien_hoz = False Then main_1_pana.Height = main_pana.Height / 100 * scrn_map_2sr_percentage

                ' The second view needs no size because main_2_pana is docked Fill and takes what
                ' main_1_pana and the splitter leave.
                If wn2 = 0 Then list_pana.Parent = main_2_pana : lc__lst = True
                If wn2 = 1 Then edit_pana.Parent = main_2_pana : lc__edt = True
                If wn2 = 2 Then map_pana.Parent = main_2_pana : lc__map = True

                ' When wn1 and wn2 name different views, exactly one flag is still False here, and
                ' that view goes to main_3_pana.
                If lc__lst = False Then list_pana.Parent = main_3_pana
                If lc__edt = False Then edit_pana.Parent = main_3_pana
                If lc__map = False Then map_pana.Parent = main_3_pana


                orient_hoz = new_orien_hoz
                win_1_stat = wn1 '       0 = list;  1= edit;  2=map
                win_2_stat = wn2
                win_3_stat = -1
            End If

            ' Three slots: main_1_pana and main_2_pana get explicit sizes, and main_3_pana fills
            ' what remains after both splitters.
            If dummy__win_alloc = 3 Then '3 windows allocated currently
                lem_but.BackColor = Color.Orange

                ' The first slot's share is clamped to 15 to 70 percent and kept in sx1 for the
                ' combined check on the second slot.
                If wn1 = 0 Then
                    If scrn_list_3sr_percentage > 70 Then scrn_list_3sr_percentage = 70
                    If scrn_list_3sr_percentage < 15 Then scrn_list_3sr_percentage = 15
                    sx1 = scrn_list_3sr_percentage
                End If
                If wn1 = 1 Then
                    If scrn_edit_3sr_percentage > 70 Then scrn_edit_3sr_percentage = 70
                    If scrn_edit_3sr_percentage < 15 Then scrn_edit_3sr_percentage = 15
                    sx1 = scrn_edit_3sr_percentage
                End If
                If wn1 = 2 Then
                    If scrn_map_3sr_percentage > 70 Then scrn_map_3sr_percentage = 70
                    If scrn_map_3sr_percentage < 15 Then scrn_map_3sr_percentage = 15
                    sx1 = scrn_map_3sr_percentage
                End If

                ' The second slot's share is clamped to 15 to 70, then dropped to 15 if both
                ' shares together exceed 70. For example, sx1 = 60 with 30 gives 90, so the second
                ' share becomes 15 and main_3_pana gets about 25 percent less the splitters; sx1 =
                ' 70 still leaves 70 + 15 = 85, so the fill slot keeps at least about 15 percent.
                If wn2 = 0 Then
                    If scrn_list_3sr_percentage > 70 Then scrn_list_3sr_percentage = 70
                    If scrn_list_3sr_percentage < 15 Then scrn_list_3sr_percentage = 15
                    If sx1 + scrn_list_3sr_percentage > 70 Then scrn_list_3sr_percentage = 15
                End If
                If wn2 = 1 Then
                    If scrn_edit_3sr_percentage > 70 Then scrn_edit_3sr_percentage = 70
                    If scrn_edit_3sr_percentage < 15 Then scrn_edit_3sr_percentage = 15
                    If sx1 + scrn_edit_3sr_percentage > 70 Then scrn_edit_3sr_percentage = 15
                End If
                If wn2 = 2 Then
                    If scrn_map_3sr_percentage > 70 Then scrn_map_3sr_percentage = 70
                    If scrn_map_3sr_percentage < 15 Then scrn_map_3sr_percentage = 15
                    If sx1 + scrn_map_3sr_percentage > 70 Then scrn_map_3sr_percentage = 15
                End If


                ' Each explicitly sized slot uses its view's three-slot share; for example,
                ' main_pana 800 high with a share of 25 gives a 200 pixel main_1_pana when
                ' stacked.
                If wn1 = 0 Then
                    list_pana.Parent = main_1_pana
                    If new_orien_hoz = True Then main_1_pana.Width = main_pana.Width / 100 * scrn_list_3sr_percentage
                    If new_orien_hoz = False Then main_1_pana.Height = main_pana.Height / 100 * scrn_list_3sr_percentage
                End If
                If wn1 = 1 Then
                    edit_pana.Parent = main_1_pana
                    If new_orien_hoz = True Then main_1_pana.Width = main_pana.Width / 100 * scrn_edit_3sr_percentage
                    If new_orien_hoz = False Then main_1_pana.Height = main_pana.Height / 100 * scrn_edit_3sr_percentage
                End If
                If wn1 = 2 Then
                    map_pana.Parent = main_1_pana
                    If new_orien_hoz = True Then main_1_pana.Width = main_pana.Width / 100 * scrn_map_3sr_percentage
                    If new_orien_hoz = False Then main_1_pana.Height = main_pana.Height / 100 * scrn_map_3sr_percentage
                End If

                If wn2 = 0 Then
                    list_pana.Parent = main_2_pana
                    If new_orien_hoz = True Then main_2_pana.Width = main_pana.Width / 100 * scrn_list_3sr_percentage
                    If new_orien_hoz = False Then main_2_pana.Height = main_pana.Height / 100 * scrn_list_3sr_percentage
                End If
                If wn2 = 1 Then
                    edit_pana.Parent = main_2_pana
                    If new_orien_hoz = True Then main_2_pana.Width = main_pana.Width / 100 * scrn_edit_3sr_percentage
                    If new_orien_hoz = False Then main_2_pana.Height = main_pana.Height / 100 * scrn_edit_3sr_percentage
                End If
                If wn2 = 2 Then
                    map_pana.Parent = main_2_pana
                    If new_orien_hoz = True Then main_2_pana.Width = main_pana.Width / 100 * scrn_map_3sr_percentage
                    If new_orien_hoz = False Then main_2_pana.Height = main_pana.Height / 100 * scrn_map_3sr_percentage
                End If

                ' main_3_pana is docked Fill, so its view's three-slot share is not applied here.
                If wn3 = 0 Then list_pana.Parent = main_3_pana
                If wn3 = 1 Then edit_pana.Parent = main_3_pana
                If wn3 = 2 Then map_pana.Parent = main_3_pana

                main_1_pana.Visible = True 'in theory already visible
                mp1_split.Visible = True
                main_2_pana.Visible = True 'in theory already visible
                mp2_split.Visible = True
                main_3_pana.Visible = True


                ' Both splitters get the 13 by 13 size reset for the same reason as in the
                ' two-slot branch.
                main_1_pana.Dock = new_dock_a
                mp1_split.Dock = new_dock_a
                mp1_split.Size = New Size(13, 13)
                main_2_pana.Dock = new_dock_a
                mp2_split.Dock = new_dock_a
                mp2_split.Size = New Size(13, 13)
                main_3_pana.Dock = Windows.Forms.DockStyle.Fill

                ' WinForms docks controls from the back of the z-order forward. This sequence
                ' leaves main_1_pana at the back and docked first, followed by mp1_split,
                ' main_2_pana and mp2_split, with main_3_pana filling the remaining space.
                main_3_pana.SendToBack()
                mp2_split.SendToBack()
                main_2_pana.SendToBack()
                mp1_split.SendToBack()
                main_1_pana.SendToBack()

                orient_hoz = new_orien_hoz
                win_1_stat = wn1     '        0 = list;  1= edit;  2=map
                win_2_stat = wn2
                win_3_stat = wn3
            End If

            ' main_pana is shown again only after all reparenting, docking and sizing are done.
            main_pana.Visible = True
        Catch ex As Exception
            ' On an exception the panel is shown in whatever partial layout was reached. If the
            ' failure came before a branch wrote the new state, orient_hoz and win_N_stat keep
            ' their old values.
            main_pana.Visible = True
            Call do_msgboz("Layout display Error", "", -1, "")
        End Try
        ' This runs after the Try block, so the flags are cleared on both paths.
        ignore_dsp_list_screen = False
        ignore_dsp_edit_screen = False
        ignore_dsp_map_screen = False

    End Sub

    ''' <summary>
    ''' Shows the edit view alone in the current orientation; passing False records the present
    ''' split shares before they are replaced.
    ''' </summary>
    Private Sub set_edit_one_window()
        Call set_screen_layoutt(False, orient_hoz, 1, -1, -1)
    End Sub

    ''' <summary>
    ''' Checks the three slots in order, because the last layout call may have placed the edit view
    ''' in any of them; unused slots hold -1 and never match.
    ''' </summary>
    Private Function is_edit_scrn_in_vieww() As Boolean

        If win_1_stat = 1 Then
            Return True

        ElseIf win_2_stat = 1 Then
            Return True

        ElseIf win_3_stat = 1 Then
            Return True

        Else
            Return False

        End If

    End Function

    ''' <summary>
    ''' Shows the map view alone in the current orientation, recording the present split shares
    ''' first so they can be restored by a later split layout.
    ''' </summary>
    Private Sub set_map_one_window()

        Call set_screen_layoutt(False, orient_hoz, 2, -1, -1)

    End Sub

End Class
