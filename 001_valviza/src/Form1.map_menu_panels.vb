' Lays out the map's menu strip by centring a mode panel and an info label in menu_pana, with an
' optional help mark after the label whose ID is kept in q_help. upm_multiclik reads map_mode and
' xyz_pick_count to choose which finish and close buttons and matching context-menu items to show
' and which title and prompt to use. It then calls set_menu_on_and_set_xpoza to place them. The
' two update wrappers run a refresh only when map_running is off and no other refresh is under
' way, using map_menus_runningg as the guard.
Partial Friend Class Form1
    Inherits System.Windows.Forms.Form


    Private Sub set_menu_on_and_set_xpoza(ByVal ipana As Panel, ByVal bakside As Boolean, ByVal git As String, ByVal it As String, ByVal set_firstline_upper As Boolean, ByVal q_mark_help_ID As String)
        mena = 0
        If bakside Then
            mena = map_info_lab.Width
        End If
        menawid = menu_pana.Width
        ' The panel and label are centred as one block. With menu_pana 800 wide, a panel 300 wide
        ' and a label 200 wide, the spare 300 is halved, so the panel starts at 150, the label at
        ' 450, and 150 is left on the right.
        menawid = menawid - (ipana.Width + mena)
        ' A block wider than the menu is pinned to the left edge rather than given a negative
        ' offset.
        If menawid < 0 Then menawid = 0
        ipana.Left = menawid / 2
        ipana.Visible = True


        ' q_help is cleared on every call and refilled only when the label and a help ID are both
        ' shown, so the previous help ID does not carry over.
        q_help = ""
        If bakside Then
            map_info_lab.Left = ipana.Left + ipana.Width
            ' Only the first line, the title, is upper-cased; the body text is kept as given.
            If set_firstline_upper Then git = git.ToUpper
            map_info_lab.Text = git & nl & it
            map_info_lab.Visible = True
            If q_mark_help_ID <> "" Then
                ' The help mark sits 3 pixels past the label's right edge.
                map_info_lab_Q.Left = map_info_lab.Left + map_info_lab.Width + 3
                map_info_lab_Q.Visible = True
                q_help = q_mark_help_ID
            Else
                map_info_lab_Q.Visible = False
            End If
        End If
    End Sub

    Private Sub do_JUST_map_info_lab(ByVal git As String, ByVal it As String, ByVal set_firstline_upper As Boolean, ByVal q_mark_help_ID As String)

        If set_firstline_upper Then git = git.ToUpper
        map_info_lab.Text = git & nl & it
        map_info_lab.Visible = True
        q_help = ""
        Dim nw As Integer = menu_pana.Width
        ' The label is centred on its own: a menu 800 wide and a label 200 wide give Left 300.
        map_info_lab.Left = (nw / 2) - (map_info_lab.Width / 2)

        If q_mark_help_ID <> "" Then
            map_info_lab_Q.Left = map_info_lab.Left + map_info_lab.Width + 3
            map_info_lab_Q.Visible = True
            q_help = q_mark_help_ID
        Else
            map_info_lab_Q.Visible = False
        End If

    End Sub
    Private Sub update_map_menuzz()
        If map_running = True Then Exit Sub
        If map_menus_runningg = True Then Exit Sub
        ' This flag blocks re-entry while upm runs, so a refresh triggered during a refresh is
        ' dropped rather than nested.
        map_menus_runningg = True
        upm()
        map_menus_runningg = False

    End Sub
    Private Sub update_map_menuz_MULTICLIK()
        If map_running = True Then Exit Sub
        If map_menus_runningg = True Then Exit Sub
        map_menus_runningg = True
        upm_multiclik()
        map_menus_runningg = False

    End Sub

    Private Sub upm_multiclik()
        mpb.Cursor = Cursors.Cross
        ' In the start modes nothing is picked yet, so finish and close are hidden, their menu
        ' items are disabled, and the prompt pfp is shown.
        If map_mode = 12001 Or map_mode = 13001 Then
            'multiline start

            map_ml_fin_but.Visible = False
            map_ml_clos_but.Visible = False
            cms_clika_cls.Enabled = False
            cms_clika_fin.Enabled = False

            set_menu_on_and_set_xpoza(mbar_multi2, True, "Multiple Line", pfp, True, "")

        ElseIf map_mode = 12002 Or map_mode = 13002 Then
            ' Finish needs at least two picks. Close needs at least three and is offered only in
            ' 12002, never in 13002.
            If xyz_pick_count > 1 Then
                If map_mode = 12002 Then
                    If xyz_pick_count > 2 Then
                        map_ml_clos_but.Visible = True
                        cms_clika_cls.Enabled = True
                    Else
                        map_ml_clos_but.Visible = False
                        cms_clika_cls.Enabled = False
                    End If
                End If
                map_ml_fin_but.Visible = True
                cms_clika_fin.Enabled = True
            Else
                map_ml_fin_but.Visible = False
                map_ml_clos_but.Visible = False
                cms_clika_cls.Enabled = False
                cms_clika_fin.Enabled = False
            End If
            ' Once picking starts, the title carries the pick count, for example "MULTIPLE LINE
            ' (3)", and the prompt switches to p2p.
            set_menu_on_and_set_xpoza(mbar_multi2, True, "Multiple Line (" & xyz_pick_count & ")", p2p, True, "")

        ElseIf map_mode = 1032 Or map_mode = 1933 Or map_mode = 1973 Then
            'multipoint start
            map_ml_fin_but.Visible = False
            cms_clika_cls.Enabled = False
            map_ml_clos_but.Visible = False
            cms_clika_fin.Enabled = False
            set_menu_on_and_set_xpoza(mbar_multi2, True, "Multiple Objects", pfp, True, "")
        ElseIf map_mode = 1042 Or map_mode = 1943 Or map_mode = 1974 Or map_mode = 11042 Then
            'LINE start
            map_ml_fin_but.Visible = False
            map_ml_clos_but.Visible = False
            cms_clika_cls.Enabled = False
            cms_clika_fin.Enabled = False
            set_menu_on_and_set_xpoza(mbar_multi2, True, "Multiple Line", pfp, True, "")
        ElseIf map_mode = 1033 Or map_mode = 1934 Or map_mode = 1983 Then
            'multipoint need to finish
            map_ml_fin_but.Visible = True
            map_ml_clos_but.Visible = False
            cms_clika_cls.Enabled = False
            cms_clika_fin.Enabled = True
            set_menu_on_and_set_xpoza(mbar_multi2, True, "Multiple Objects (" & xyz_pick_count & ")", p2p, True, "")
        ElseIf map_mode = 1043 Or map_mode = 1944 Or map_mode = 1984 Or map_mode = 11043 Then

            'LINE need to finish
            If xyz_pick_count > 1 Then
                If xyz_pick_count > 2 Then
                    ' Mode 11043 never turns close on; with three or more picks, its close state
                    ' is left as it was.
                    If map_mode <> 11043 Then
                        map_ml_clos_but.Visible = True
                        cms_clika_cls.Enabled = True
                    End If
                Else
                    map_ml_clos_but.Visible = False
                    cms_clika_cls.Enabled = False
                End If
                map_ml_fin_but.Visible = True
                cms_clika_fin.Enabled = True
            Else
                map_ml_fin_but.Visible = False
                map_ml_clos_but.Visible = False
                cms_clika_cls.Enabled = False
                cms_clika_fin.Enabled = False
            End If
            set_menu_on_and_set_xpoza(mbar_multi2, True, "Multiple Line (" & xyz_pick_count & ")", p2p, True, "")

        End If

    End Sub

End Class
