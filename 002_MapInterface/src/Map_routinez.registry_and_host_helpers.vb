Partial Module Map_routinez
    ' The map interface keeps its hand-off with the host program under the host's own
    ' preferences key (valviza's save_prefz), with plain value names.
    Friend rmi_REG_statuss As Integer = 0
    ''' <summary>
    ''' Prefix for every value name except system_work_path, which is read by its bare name.
    ''' </summary>
    Private Const REG_mi_pref As String = "map_interface_"

    ''' <summary>
    ''' Every read and write goes through this key, rebuilt by dec_ts on each call.
    ''' </summary>
    Private Function REG_mi_key() As String
        Return dec_ts("KSP^hRXWTGSbcdXHW^_ruz{hsgaMyqx‡g‚4")
    End Function

    Private Function REG_mi_read(ByVal valname As String) As String
        ' GetValue gives Nothing when the key is missing and the default "" when only the value is
        ' missing. Both end as "", and CStr turns a stored DWORD into its digits.
        Dim v As Object = My.Computer.Registry.GetValue(REG_mi_key(), valname, "")
        If v Is Nothing Then Return ""
        Return CStr(v)
    End Function

    Friend Function read_map_interface_REG_statuss() As Integer
        ' Val reads a leading number, so an empty or non-numeric value gives 0, the same as the
        ' reset status.
        Return CInt(Val(REG_mi_read(REG_mi_pref & "statuss")))
    End Function
    Friend Function READ_map_interface_REG_system_work_path() As String
        ' Unprefixed and only read here; this module has no writer for it.
        Return REG_mi_read("system_work_path")
    End Function
    Friend Function READ_map_interface_REG_dbase_map_pathh() As String
        Return REG_mi_read(REG_mi_pref & "dbase_map_pathh")
    End Function
    Friend Function READ_map_interface_REG_database_LIVE_Npath() As String
        Return REG_mi_read(REG_mi_pref & "database_LIVE_Npath")
    End Function
    Friend Function READ_map_interface_REG_default_database_pathh() As String
        Return REG_mi_read(REG_mi_pref & "default_database_pathh")
    End Function
    Friend Function READ_map_interface_REG_loaded_dxf_pathh() As String
        Return REG_mi_read(REG_mi_pref & "loaded_dxf_pathh")
    End Function

    Friend Sub SAVE_map_interface_REG_statuss(ByVal stat As Integer)
        ' An Integer is stored as a DWORD. The path setters append "" so a Nothing path is stored
        ' as an empty string.
        My.Computer.Registry.SetValue(REG_mi_key(), REG_mi_pref & "statuss", stat)
    End Sub
    Friend Sub SAVE_map_interface_REG_dbase_map_pathh(ByVal pth As String)
        My.Computer.Registry.SetValue(REG_mi_key(), REG_mi_pref & "dbase_map_pathh", pth & "")
    End Sub
    Friend Sub SAVE_map_interface_REG_database_LIVE_Npath(ByVal pth As String)
        My.Computer.Registry.SetValue(REG_mi_key(), REG_mi_pref & "database_LIVE_Npath", pth & "")
    End Sub
    Friend Sub SAVE_map_interface_REG_default_database_pathh(ByVal pth As String)
        My.Computer.Registry.SetValue(REG_mi_key(), REG_mi_pref & "default_database_pathh", pth & "")
    End Sub
    Friend Sub SAVE_map_interface_REG_loaded_dxf_pathh(ByVal pth As String)
        My.Computer.Registry.SetValue(REG_mi_key(), REG_mi_pref & "loaded_dxf_pathh", pth & "")
    End Sub

    ''' <summary>
    ''' Clears the hand-off: status 0 and no paths.
    ''' </summary>
    Friend Sub reset_REG()
        SAVE_map_interface_REG_statuss(0)
        SAVE_map_interface_REG_dbase_map_pathh("")
        SAVE_map_interface_REG_database_LIVE_Npath("")
        SAVE_map_interface_REG_default_database_pathh("")
        SAVE_map_interface_REG_loaded_dxf_pathh("")
    End Sub

    ''' <summary>
    ''' With no database handed over, the opened DXF's folder becomes the folder of the map dialogs.
    ''' </summary>
    Friend Sub set_dbase_live_overide(ByVal pth As String)
        ' Fills the path only when it is empty; a path already set is kept.
        If database_LIVE_Npath = "" Then database_LIVE_Npath = pth
    End Sub

    Friend Sub setup_cadcolss()
        setup_cadcols()
    End Sub

    Friend Sub CHK_ROUTINES_arrayy(ByVal arak As String, ByVal expand As Integer, ByVal actual_needed As Integer, ByVal forceit As Boolean)
        chk_array(arak, expand, actual_needed, forceit)
    End Sub

    ' The helpers below are this program's own copies of the host's Form1 members of the same name.
    Friend Sub get_map_poza(ByVal xc As Short, ByVal yc As Short)
        ' The parameters are ByVal, so these subtractions change only local copies. Example: xc
        ' 500, screen_width_halff 400, pview_x 1000, pzoom_ratee 2 gives 1000 + 100 * 2 = 1200.
        xc -= screen_width_halff
        yc -= screen_height_halff
        got_map_xx = pview_x + xc * pzoom_ratee
        got_map_yy = pview_y + yc * pzoom_ratee
    End Sub

    Friend Sub set_true_scrn_limits()
        ' Example: view_yy 50, screen_height_halff 300, zoom_rrate 0.5 gives top 200 and bottom
        ' -100, which the negation below turns into -200 and 100.
        left_scrn = (view_xx - (screen_width_halff * zoom_rrate))
        rght_scrn = (view_xx + (screen_width_halff * zoom_rrate))
        top_scrn = (view_yy + (screen_height_halff * zoom_rrate))
        bot_scrn = (view_yy - (screen_height_halff * zoom_rrate))
        top_scrn *= -1.0
        bot_scrn *= -1.0
    End Sub

    ''' <summary>
    ''' Big-endian: b1 is most significant, so 0,0,1,2 gives 258. A b1 of 128 or more is shifted
    ''' into the sign bit and gives a negative result, since shifts raise no overflow.
    ''' </summary>
    Friend Function get_integer_bigorder(ByVal b1 As Byte, ByVal b2 As Byte, ByVal b3 As Byte, ByVal b4 As Byte) As Integer
        Dim i32 As Integer = 0
        i32 = i32 + b1
        i32 = i32 << 8
        i32 = i32 + b2
        i32 = i32 << 8
        i32 = i32 + b3
        i32 = i32 << 8
        i32 = i32 + b4
        Return i32
    End Function
    Friend Sub unpackar_resource_set_linetype_colour(ByVal laya As Short, ByVal res_index As Integer)
        ' Reset on each call so a dash style from the previous entity does not carry over.
        dspar_pen.DashStyle = Drawing2D.DashStyle.Solid

        ' A negative res_index skips the walk. Otherwise entries are read from res_index until the
        ' first negative id, which must exist because the loop has no other stop.
        If res_index >= 0 Then
            Do
                If lipod_rz_stak_idd(res_index) < 0 Then Exit Do
                ' Id 5 sets the pen colour and id 7 replaces the laya argument. If an id repeats,
                ' the later entry wins.
                If lipod_rz_stak_idd(res_index) = 5 Then dspar_pen.Color = Color.FromArgb(get_col_from_cad(lipod_rz_stak_data(res_index)))
                If lipod_rz_stak_idd(res_index) = 7 Then laya = lipod_rz_stak_data(res_index)
                res_index = res_index + 1
            Loop
        End If

        ' Only codes 1 to 4 change the dash. 0, negatives and values above 4 stay solid and keep
        ' any colour set above.
        If laya = 0 Then Exit Sub
        If laya = 1 Then dspar_pen.DashStyle = Drawing2D.DashStyle.Dash
        If laya = 2 Then dspar_pen.DashStyle = Drawing2D.DashStyle.Dot
        If laya = 3 Then dspar_pen.DashStyle = Drawing2D.DashStyle.DashDot
        If laya = 4 Then dspar_pen.DashStyle = Drawing2D.DashStyle.DashDotDot
    End Sub
End Module
