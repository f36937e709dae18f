Imports System.IO

Partial Class cad_export
    Inherits System.Windows.Forms.Form

    ' The script being read back by make_dxf_from_scriptt and the index of its current line.
    Dim scr_lines() As String
    Dim scr_k As Integer

    Private Sub cad_export_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The controls are filled from the shared preference values, and store_cad_optionz writes
        ' them back with the same mapping, so a control added here needs a matching line there.
        sketch_cb.Checked = sketch_flag
        rpa_cb.Checked = rpa_flag
        photo_cb.Checked = photo_flag
        annon_cb.Checked = annonn_flag
        spline_cb.Checked = spline_flagg
        sOutline_cb.Checked = symOL_flagg
        mtext_cb.Checked = mtextt_flagg
        mbtext_cb.Checked = Form1.mtextb_flagg
        osnap_cb.Checked = osnap_flag
        osnap_lab.Text = osnap_val
        smult_cb.Checked = smult_flaga
        smult_tb.Text = smult_val
        ' Layer installation: 0 all, 1 only those used, 2 a single layer, 3 none.
        layer_script_all_rb.Checked = install_script_layerz = 0
        layer_script_only_rb.Checked = install_script_layerz = 1
        layer_script_sing_rb.Checked = install_script_layerz = 2
        layer_script_none_rb.Checked = install_script_layerz = 3
        ' DXF basepoint: 0 is 0,0,0, 1 the first object.
        dxf_0_rb.Checked = Form1.dxf_bp = 0
        dxf_t1_rb.Checked = Form1.dxf_bp = 1
        script_path_lab.Text = Form1.export_arborcad_script_patha
        dxf_path_lab.Text = Form1.export_arborcad_dxf_patha
    End Sub

    Private Sub cad_export_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' The options are stored however the dialog closes, including through Button8, which calls
        ' Me.Close.
        store_cad_optionz()
    End Sub

    ''' <summary>
    ''' Puts the dialog's options into the preferences, which the builders read.
    ''' </summary>
    Private Sub store_cad_optionz()
        sketch_flag = sketch_cb.Checked
        rpa_flag = rpa_cb.Checked
        photo_flag = photo_cb.Checked
        annonn_flag = annon_cb.Checked
        spline_flagg = spline_cb.Checked
        symOL_flagg = sOutline_cb.Checked
        mtextt_flagg = mtext_cb.Checked
        Form1.mtextb_flagg = mbtext_cb.Checked
        osnap_flag = osnap_cb.Checked
        smult_flaga = smult_cb.Checked
        smult_val = smult_tb.Text
        If layer_script_all_rb.Checked Then install_script_layerz = 0
        If layer_script_only_rb.Checked Then install_script_layerz = 1
        If layer_script_sing_rb.Checked Then install_script_layerz = 2
        If layer_script_none_rb.Checked Then install_script_layerz = 3
        ' Anything but the First Object button stores 0, which makes make_dxf_from_scriptt use
        ' 0,0,0.
        Form1.dxf_bp = If(dxf_t1_rb.Checked, 1, 0)
        Form1.export_arborcad_script_patha = script_path_lab.Text
        Form1.export_arborcad_dxf_patha = dxf_path_lab.Text
    End Sub

    ''' <summary>
    ''' Asks where to save; "" when cancelled.
    ''' </summary>
    Private Function ask_cad_filee(ByVal tit As String, ByVal filt As String, ByVal folder As String) As String
        asfd.Title = tit
        asfd.Filter = filt
        ' Clearing the name means each prompt starts without the file chosen last time.
        asfd.FileName = ""
        asfd.InitialDirectory = folder
        ' Cancel, or any result other than OK, returns "", which every caller tests before going
        ' on.
        If asfd.ShowDialog <> Windows.Forms.DialogResult.OK Then Return ""
        Return asfd.FileName
    End Function

    Private Sub bs_but_Click(sender As Object, e As EventArgs) Handles bs_but.Click
        ' The options are stored first because make_autocad_scriptt reads the preference values,
        ' such as sketch_flag and install_script_layerz, rather than their check boxes.
        store_cad_optionz()
        Dim fn As String = ask_cad_filee("Save AutoCAD Script", "AutoCAD Script (*.scr)|*.scr", script_path_lab.Text)
        If fn = "" Then Exit Sub
        If make_autocad_scriptt(fn) = False Then MsgBox("Export Error")
    End Sub

    ''' <summary>
    ''' The DXF holds the drawing the script would make: the script is built to a temporary file and
    ''' read back into the DXF.
    ''' </summary>
    Private Sub Button11_Click(sender As Object, e As EventArgs) Handles Button11.Click
        store_cad_optionz()
        Dim fn As String = ask_cad_filee("Save DXF File", "DXF Files (*.dxf)|*.dxf", dxf_path_lab.Text)
        If fn = "" Then Exit Sub
        ' GetTempFileName creates an empty file and returns its path, and the script is written
        ' over it. OrElse skips the DXF step when the script build fails. The temporary file is
        ' deleted in either case.
        Dim scr As String = Path.GetTempFileName()
        If make_autocad_scriptt(scr) = False OrElse make_dxf_from_scriptt(scr, fn) = False Then MsgBox("Export Error")
        File.Delete(scr)
    End Sub

    Private Function scr_next() As String
        ' Past the end this returns "", and the loops that read until "" stop there. Lines are
        ' trimmed, so a line of spaces also reads as "".
        scr_k += 1
        If scr_k >= scr_lines.Length Then Return ""
        Return Trim(scr_lines(scr_k))
    End Function

    ''' <summary>
    ''' Reads a script point "x,y" or "x,y,z" into xx1, yy1.
    ''' </summary>
    Private Sub scr_point(ByVal pt As String)
        ' The appended comma ensures there are at least two parts. So "5" gives x 5 and y 0, and
        ' "3,4,7" gives 3 and 4 with z dropped.
        Dim v() As String = (pt & ",").Split(","c)
        xx1 = Val(v(0))
        yy1 = Val(v(1))
    End Sub

    ''' <summary>
    ''' Writes the drawing of a script built by make_autocad_scriptt as a DXF: every layer it makes
    ''' or sets, with its colour, then its plines (a spline as a pline through its points), circles,
    ''' donuts (as their circles), text and mtext, each on the layer current at that point. Hatches,
    ''' 3D solids and faces and the view and setting commands are passed over. The basepoint is the
    ''' first point drawn when the DXF basepoint is "First Object". A first pass gathers the layers
    ''' the table needs.
    ''' </summary>
    Private Function make_dxf_from_scriptt(ByVal scr As String, ByVal fname As String) As Boolean
        ' layz and acis run in parallel: each layer name and its ACI. A layer first met through
        ' new or set gets 7 until a color answer changes it. Both lists outlive the passes, so
        ' pass 1 adds nothing new and uses the full table gathered in pass 0.
        Dim layz As New List(Of String)
        Dim acis As New List(Of Integer)
        Dim xs As New List(Of Double)
        Dim ys As New List(Of Double)
        Dim cmd, nam, cur, txt, jus As String
        Dim hgt, wid, rot As Double
        Dim aci As Integer
        ' NaN marks that no point has been drawn yet. In pass 0 the first pline, circle or donut
        ' point sets the basepoint; text never does. If nothing sets it, or First Object is not
        ' chosen, pass 1 uses 0,0.
        Dim bx As Double = Double.NaN
        Dim by As Double = 0
        scr_lines = File.ReadAllLines(scr)
        For pas As Integer = 0 To 1
            If pas = 1 Then
                If Double.IsNaN(bx) Or Form1.dxf_bp <> 1 Then bx = 0 : by = 0
                If Not dxf_start(fname, layz.ToArray, acis.ToArray, layz.Count, bx, by) Then Return False
            End If
            ' Both passes start on layer 0, so they assign entities to the same layers.
            cur = "0"
            scr_k = -1
            ' Lines that match no command, such as the answers to elev, -hatch, -style or
            ' _cylinder, are read one at a time and skipped. Elevations are therefore not carried
            ' into the DXF.
            Do While scr_k < scr_lines.Length - 1
                cmd = scr_next().ToLower
                If cmd = "-layer" Then
                    ' The subcommands run until a blank answer. ltype and lweight each take a
                    ' value and a layer name, and both are skipped. color takes a value and then a
                    ' name, while new and set take only a name. Example: color, 3, Trees gives
                    ' Trees ACI 3.
                    Do
                        cmd = scr_next().ToLower
                        If cmd = "" Then Exit Do
                        If cmd = "lweight" Or cmd = "ltype" Then scr_next() : scr_next()
                        If cmd = "new" Or cmd = "set" Or cmd = "color" Then
                            If cmd = "color" Then aci = CInt(Val(scr_next()))
                            ' The quotes that MODlayername_for_script adds around names with
                            ' spaces are stripped here.
                            nam = scr_next().Trim(""""c)
                            If Not layz.Contains(nam) Then layz.Add(nam) : acis.Add(7)
                            If cmd = "set" Then cur = nam
                            If cmd = "color" Then acis(layz.IndexOf(nam)) = aci
                        End If
                    Loop
                ElseIf cmd = "pline" Or cmd = "spline" Then
                    xs.Clear()
                    ys.Clear()
                    Do
                        cmd = scr_next().ToLower
                        If cmd = "" Or cmd = "c" Then Exit Do
                        ' "w" is followed by the start and end widths, which are read and dropped;
                        ' the DXF pline is written without widths.
                        If cmd = "w" Then
                            scr_next()
                            scr_next()
                        Else
                            scr_point(cmd)
                            xs.Add(xx1)
                            ys.Add(yy1)
                        End If
                    Loop
                    ' Even a one-point pline can set the basepoint, but only plines with two or
                    ' more vertices are written.
                    If Double.IsNaN(bx) And xs.Count > 0 Then bx = xs(0) : by = ys(0)
                    If pas = 1 And xs.Count > 1 Then
                        dxf_pline(cur, xs.Count, cmd = "c")
                        For i As Integer = 0 To xs.Count - 1
                            dxf_vertex(xs(i), ys(i))
                        Next
                    End If
                ElseIf cmd = "circle" Or cmd = "donut" Then
                    ' A circle is given by centre and diameter, a donut by inner and outer
                    ' diameters and then its centre.
                    If cmd = "donut" Then
                        ' The donut's first answer is the inner diameter and the second the outer;
                        ' both are halved to radii. Example: 0 and 2 give a single circle of
                        ' radius 1, because the inner circle is written only when wid is above 0.
                        wid = Val(scr_next()) / 2
                        hgt = Val(scr_next()) / 2
                        scr_point(scr_next())
                    Else
                        scr_point(scr_next())
                        wid = 0
                        ' Without the "d" option, the answer just read is taken as the radius
                        ' itself. Example: d then 6 gives radius 3, while a bare 4 gives radius 4.
                        If scr_next().ToLower = "d" Then hgt = Val(scr_next()) / 2 Else hgt = Val(scr_lines(scr_k))
                    End If
                    If Double.IsNaN(bx) Then bx = xx1 : by = yy1
                    If pas = 1 Then
                        dxf_circle(cur, xx1, yy1, hgt)
                        If wid > 0 Then dxf_circle(cur, xx1, yy1, wid)
                    End If
                ElseIf cmd = "text" Then
                    ' An optional "j" and its justification come before the point, then the
                    ' height, rotation and string. A blank rotation reads as 0.
                    cmd = scr_next()
                    jus = ""
                    If cmd.ToLower = "j" Then jus = scr_next() : cmd = scr_next()
                    scr_point(cmd)
                    hgt = Val(scr_next())
                    rot = Val(scr_next())
                    txt = scr_next()
                    If pas = 1 Then dxf_text(cur, xx1, yy1, hgt, rot, txt, jus)
                ElseIf cmd = "-mtext" Then
                    ' The option letters h, w and j each take one value. c, r, l and s also
                    ' consume one answer, as with the annotation's "c" then "no". The first other
                    ' answer is the first text line.
                    scr_point(scr_next())
                    hgt = 1
                    wid = 0
                    jus = ""
                    Do
                        cmd = scr_next()
                        Select Case cmd.ToLower
                            Case "h" : hgt = Val(scr_next())
                            Case "w" : wid = Val(scr_next())
                            Case "j" : jus = scr_next()
                            Case "c", "r", "l", "s" : scr_next()
                            Case Else : Exit Do
                        End Select
                    Loop
                    txt = cmd
                    ' The following lines up to a blank are joined with "\P". Example: A, B, blank
                    ' gives "A\PB".
                    Do
                        cmd = scr_next()
                        If cmd = "" Then Exit Do
                        txt &= "\P" & cmd
                    Loop
                    If pas = 1 Then dxf_mtext(cur, xx1, yy1, hgt, wid, txt, Form1.mtextb_flagg, jus)
                End If
            Loop
        Next
        ' dxf_end closes what dxf_start opened in pass 1.
        dxf_end()
        Return True
    End Function

    Private Sub Button7_Click(sender As Object, e As EventArgs) Handles Button7.Click
        set_export_folderr(script_path_lab)
    End Sub

    Private Sub Button4_Click(sender As Object, e As EventArgs) Handles Button4.Click
        set_export_folderr(dxf_path_lab)
    End Sub

    Private Sub set_export_folderr(ByVal tb As TextBox)
        Dim fb As New FolderBrowserDialog
        ' The browser opens on the current path, and cancelling leaves the text unchanged.
        fb.SelectedPath = tb.Text
        If fb.ShowDialog = Windows.Forms.DialogResult.OK Then tb.Text = fb.SelectedPath
    End Sub

    Private Sub Button10_Click(sender As Object, e As EventArgs) Handles Button10.Click
        script_path_lab.Text = Form1.get_default_autocad_script_path()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        dxf_path_lab.Text = Form1.get_default_autocad_dxf_path()
    End Sub

    ''' <summary>
    ''' The map-settings layers, one a line, each with its description when asked.
    ''' </summary>
    Private Function make_layer_listt() As String
        Dim st As String = ""
        For i As Integer = 0 To unpack_mapsett_layer_count - 1
            st &= unpack_mapsett_layer_name(i)
            ' Each line is the name, optionally a tab and the description, then nl.
            If ild_cb.Checked Then st &= vbTab & unpack_mapsett_layer_desc(i)
            st &= nl
        Next
        Return st
    End Function

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If unpack_mapsett_layer_count = 0 Then MsgBox("No Layers to Export") : Exit Sub
        set_clipboard_text(make_layer_listt(), True, "")
    End Sub

    Private Sub Button3_Click(sender As Object, e As EventArgs) Handles Button3.Click
        If unpack_mapsett_layer_count = 0 Then MsgBox("No Layers to Export") : Exit Sub
        Dim fn As String = ask_cad_filee("Export Layer List", "Text Files (*.txt)|*.txt", script_path_lab.Text)
        If fn = "" Then Exit Sub
        ' create_sw opens the shared writer sw, the same one SSW writes to during a script build.
        If Not create_sw(fn) Then MsgBox("Export Error") : Exit Sub
        sw.Write(make_layer_listt())
        sw.Close()
    End Sub

    ''' <summary>
    ''' Puts on the clipboard an AutoCAD menu or toolbar macro that runs a chosen script.
    ''' </summary>
    Private Sub Button9_Click(sender As Object, e As EventArgs) Handles Button9.Click
        sofd.Title = "Select AutoCAD Script"
        sofd.Filter = "AutoCAD Script (*.scr)|*.scr"
        sofd.FileName = ""
        sofd.InitialDirectory = script_path_lab.Text
        If sofd.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' Backslashes become forward slashes, and the quotes keep a path with spaces as one
        ' answer. ^C^C cancels any running command before _script.
        set_clipboard_text("^C^C_script """ & sofd.FileName.Replace("\", "/") & """", True, "Paste it as the macro of an AutoCAD button or menu item.")
    End Sub

    Private Sub Button5_Click(sender As Object, e As EventArgs) Handles Button5.Click
        Dim stk As String = edit_a_stringy(False, -1, cad_export_single_layer_namee, "Enter Single Layer Name", 3, False, False)
        ' An empty result leaves the name unchanged.
        If stk <> "" Then cad_export_single_layer_namee = stk
    End Sub

    Private Sub osnap_lab_Click(sender As Object, e As EventArgs) Handles osnap_lab.Click
        Dim os As String = do_remote_valar("Enter Object Snap Value (OSMODE)", 0, 1, osnap_val, 0)
        ' An empty result keeps the old OSMODE value and label.
        If os = "" Then Exit Sub
        osnap_val = os
        osnap_lab.Text = os
    End Sub

    ''' <summary>
    ''' Edits an export layer in the layer dialog (typ: 0 photos, 1 annotations, 2 sketch, 3 RPA
    ''' lines); the values change only when it is confirmed.
    ''' </summary>
    Private Sub set_export_layerr(ByVal typ As Short, ByRef laya As String, ByRef aci As String, ByRef col As Integer, ByRef lw As String)
        Dim lf As New layer_weight
        lf.typ = typ
        lf.layer_name_tb.Text = laya
        lf.lay_aci_lab.Text = aci
        lf.lay_col_lab.BackColor = Color.FromArgb(col)
        lf.layer_lineweight_cb.Text = lw
        lf.ShowDialog()
        ' The layer dialog sets edit_control_returnn. The ByRef parameters are the caller's shared
        ' variables, so only a confirmed edit writes back to them.
        If edit_control_returnn = False Then Exit Sub
        laya = lf.layer_name_tb.Text
        aci = lf.lay_aci_lab.Text
        col = lf.lay_col_lab.BackColor.ToArgb
        lw = lf.layer_lineweight_cb.Text
    End Sub

    Private Sub Button13_Click(sender As Object, e As EventArgs) Handles Button13.Click
        set_export_layerr(0, photo_layer_name, photo_export_acii, photo_export_cad_colr, photo_export_lw)
    End Sub

    Private Sub Button6_Click(sender As Object, e As EventArgs) Handles Button6.Click
        set_export_layerr(1, Annon_export_layer_namee, Annon_export_aci, Annon_export_cad_colr, Annon_export_lw)
    End Sub

    Private Sub Button12_Click(sender As Object, e As EventArgs) Handles Button12.Click
        set_export_layerr(2, geometry_layerr, geometry_aci, geometry_cad_colr, geometry_lww)
    End Sub

    Private Sub rpa_cb_layer_Click(sender As Object, e As EventArgs) Handles rpa_cb_layer.Click
        ' The RPA layer takes no lineweight in the script, so a local variable receives the edited
        ' value and it is dropped.
        Dim lw As String = ""
        set_export_layerr(3, Mrpa_layer, Mrpa_aci, Mrpa_coll, lw)
    End Sub

    Private Sub Button8_Click(sender As Object, e As EventArgs) Handles Button8.Click
        ' Close raises FormClosing, which stores the options.
        Me.Close()
    End Sub

End Class
