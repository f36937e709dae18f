Imports System.Drawing
Imports System.Reflection
Imports System.Windows.Forms

Public Class ListEditTests
    ''' <summary>
    ''' A five-field database (text, positive number, crown shape, table, tick boxes) with four records on the
    ''' program's own Form1 (the module code draws on that instance); record 2 is disabled.
    ''' </summary>
    Private Shared Function db() As Form1
        ' Each call rebuilds the same five fields and four records on the shared Form1, so no test
        ' depends on another's edits. The type codes follow the summary's order.
        Dim f As Form1 = valviza.My.MyProject.Forms.Form1
        klr_mapsett()
        chk_field_arrayyy(9, True, 0)
        Dim nam() As String = {"name", "h", "cs", "tab", "ticks"}
        Dim typ() As Short = {101, 106, 500, 557, 120}
        For i As Integer = 0 To 4
            ' Each field is reset before its name, titles, type and 60-pixel grid width are set.
            preset_blank_fields(i)
            fields_namee(i) = nam(i)
            fields_gridtitle(i) = nam(i).ToUpper
            fields_edittitle(i) = nam(i)
            fields_typk(i) = typ(i)
            fields_grid_width(i) = 60
        Next
        fields_controldata(3) = "<T1~"
        ' The tick-box entries are expected to map, in order, to check boxes for Cavity, Deadwood
        ' and Aphids.
        fields_controldata(4) = "#Defects~#Pests~|Defects~^Cavity~|Defects~^Deadwood~|Pests~^Aphids~"
        fields_count = 5
        chk_array("data", 10, -1, True)
        data(0) = "name#Oak~h#12~ticks#Defects^Cavity~"
        data(1) = "name#Ash~h#7~"
        ' The SVD#t entry is what marks record 2 as disabled.
        data(2) = "SVD#t~name#Elm~"
        data(3) = "name#Yew~"
        data_count = 4
        current_index = 0
        Return f
    End Function

    Private Shared Function pf(f As Form1, n As String) As Object
        ' Reads a private Form1 field by name, for state that the drawing and mouse code keep to
        ' themselves.
        Return GetType(Form1).GetField(n, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)
    End Function

    <Fact>
    Public Sub List_draws_rows_and_columns_the_mouse_code_reads()
        Dim f As Form1 = db()
        current_index = 1
        hide_sbarzz = False
        list_header_factorr = 1
        f.dsp_list_screenn()
        Assert.Equal(20, pf(f, "list_scrn_row_hgtt"))
        ' Row count is the picture height less 30 and then 20, divided by the 20-pixel row height
        ' and floored by Int.
        Assert.Equal(CInt(Int((f.lpb.Height - 30 - 20) / 20)), pf(f, "list_scrn_row_tot"))
        Assert.Equal(5, pf(f, "list_scrn_clm_toty"))
        Dim x0 As Integer = pf(f, "first_column_width")
        Dim bmp As Bitmap = f.lpb.Image
        ' Inside the first 60-pixel data column after the first column's width. The test expects
        ' the selected-cell colour at y 50 and light grey one row lower, at y 70.
        Assert.Equal(fld_scell_bg_col.ToArgb, bmp.GetPixel(x0 + 57, 50).ToArgb)
        Assert.Equal(Color.LightGray.ToArgb, bmp.GetPixel(x0 + 57, 70).ToArgb)
        ' A click on the second title selects that column, and the redraw shows it orange.
        Dim ev As New MouseEventArgs(MouseButtons.Left, 1, x0 + 65, 10, 0)
        ' Cleared only while the handlers run and restored in Finally, so later tests keep it True
        ' even if a handler throws.
        ignore_dsp_map_edit_list = False
        Try
            GetType(Form1).GetMethod("npb_MouseDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.lpb, ev})
            GetType(Form1).GetMethod("npb_MouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(f, {f.lpb, ev})
        Finally
            ignore_dsp_map_edit_list = True
        End Try
        Assert.Equal(1, pf(f, "selected_grid_column"))
        Assert.Equal(Color.Orange.ToArgb, CType(f.lpb.Image, Bitmap).GetPixel(x0 + 63, 3).ToArgb)
    End Sub

    <Fact>
    Public Sub Text_field_is_stored_through_the_text_dialog_and_cancel_keeps_it()
        Dim f As Form1 = db()
        Using a As New DialogAnswerer(Function(w, t)
                                          CType(w, axomedit).atb_tb.Text = "Beech"
                                          CType(w, axomedit).ok_but.PerformClick()
                                          Return True
                                      End Function)
            Assert.True(f.edit_the_fieldy(0))
        End Using
        ' Only the name entry changes, and the other entries keep their order.
        Assert.Equal("name#Beech~h#12~ticks#Defects^Cavity~", data(0))
        Using a As New DialogAnswerer(Function(w, t)
                                          CType(w, axomedit).atb_tb.Text = "Pine"
                                          CType(w, axomedit).can_but.PerformClick()
                                          Return True
                                      End Function)
            ' Cancel returns False and leaves the record as it was.
            Assert.False(f.edit_the_fieldy(0))
        End Using
        Assert.Equal("name#Beech~h#12~ticks#Defects^Cavity~", data(0))
    End Sub

    <Fact>
    Public Sub Number_field_is_stored_through_the_keypad()
        Dim f As Form1 = db()
        Using a As New DialogAnswerer(Function(w, t)
                                          Dim ax As axon = CType(w, axon)
                                          ' These three presses are expected to enter 15,
                                          ' replacing 12.
                                          ax.Button14.PerformClick()
                                          ax.Button33.PerformClick()
                                          ax.Button28.PerformClick()
                                          ax.ok_but.PerformClick()
                                          Return True
                                      End Function)
            Assert.True(f.edit_the_fieldy(1))
        End Using
        Assert.Equal("name#Oak~h#15~ticks#Defects^Cavity~", data(0))
    End Sub

    <Fact>
    Public Sub Keypad_paste_keeps_the_value_without_clipboard_text_and_pastes_text()
        Dim f As Form1 = db()
        Dim kept As String = Nothing
        Dim err As Exception = Nothing
        Using a As New DialogAnswerer(Function(w, t)
                                          Dim ax As axon = CType(w, axon)
                                          Try
                                              ' A paste from an empty clipboard must leave the
                                              ' current 12 and raise nothing. The second paste
                                              ' puts in 12.5, which is stored.
                                              Clipboard.Clear()
                                              ax.cms_clika_cls.PerformClick()
                                              kept = ax.numbox.Text
                                              Clipboard.SetText("12.5")
                                              ax.cms_clika_cls.PerformClick()
                                          Catch ex As Exception
                                              err = ex
                                          End Try
                                          ax.ok_but.PerformClick()
                                          Return True
                                      End Function)
            Assert.True(f.edit_the_fieldy(1))
        End Using
        Assert.Null(err)
        Assert.Equal("12", kept)
        Assert.Equal("name#Oak~h#12.5~ticks#Defects^Cavity~", data(0))
    End Sub

    <Fact>
    Public Sub Table_and_crown_shape_fields_store_their_values()
        Dim f As Form1 = db()
        Using a As New DialogAnswerer(Function(w, t)
                                          CType(w, axom_table).score_lab.Text = "7"
                                          CType(w, axom_table).ok_but.PerformClick()
                                          Return True
                                      End Function)
            Assert.True(f.edit_the_fieldy(3))
        End Using
        Using a As New DialogAnswerer(Function(w, t)
                                          CType(w, axom_tree_shape).ima_3_but.PerformClick()
                                          Return True
                                      End Function)
            Assert.True(f.edit_the_fieldy(2))
        End Using
        ' Entries the record lacked are appended at its end in the order edited: first the table
        ' value &7^, then the crown shape 3.
        Assert.Equal("name#Oak~h#12~ticks#Defects^Cavity~tab#&7^~cs#3~", data(0))
    End Sub

    <Fact>
    Public Sub Colour_field_stores_the_colour_picked_in_the_colour_picker()
        Dim f As Form1 = db()
        fields_typk(1) = 559
        current_index = 3
        Dim picked As Integer
        Using a As New DialogAnswerer(Function(w, t)
                                          Dim c = CType(w, cci)
                                          ' Labels have no PerformClick, so the protected OnClick
                                          ' is invoked through reflection. It picks the fifth
                                          ' colour, which is expected to be Blue.
                                          GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c.lb_5, {EventArgs.Empty})
                                          picked = c.dsc_lab.BackColor.ToArgb
                                          c.Button1.PerformClick()
                                          Return True
                                      End Function)
            Assert.True(f.edit_the_fieldy(1))
        End Using
        Assert.Equal(Color.Blue.ToArgb, picked)
        ' The colour is stored as a signed ARGB integer, -16776961 for Blue, on record 3, which
        ' had no h entry.
        Assert.Equal("name#Yew~h#" & picked & "~", data(3))
    End Sub

    <Fact>
    Public Sub List_tool_bar_hides_when_the_option_is_set()
        Dim f As Form1 = db()
        hide_listTBAR = True
        f.dsp_list_screenn()
        ' When hidden, the list picture takes the panel's whole client height. When shown, it
        ' gives up the menu panel's height.
        Assert.Equal(f.list_pana.ClientSize.Height, f.lpb.Height)
        hide_listTBAR = False
        f.dsp_list_screenn()
        Assert.Equal(f.list_pana.ClientSize.Height - f.lpb_menu_pana.Height, f.lpb.Height)
    End Sub

    <Fact>
    Public Sub Tick_box_field_keeps_one_entry_per_ticked_box()
        Dim f As Form1 = db()
        Using a As New DialogAnswerer(Function(w, t)
                                          ' Unticking Cavity and ticking Deadwood and Aphids
                                          ' replaces the old entry with one ticks entry for each
                                          ' ticked box.
                                          cb_controll(0).Checked = False
                                          cb_controll(1).Checked = True
                                          cb_controll(2).Checked = True
                                          CType(w, axon).okbut.PerformClick()
                                          Return True
                                      End Function)
            Assert.True(f.edit_the_fieldy(4))
        End Using
        Assert.Equal("name#Oak~h#12~ticks#Defects^Deadwood~ticks#Pests^Aphids~", data(0))
    End Sub

    <Fact>
    Public Sub User_notes_are_kept_and_shown_again()
        Dim f As Form1 = db()
        f.notes_user_notes = ""
        Using a As New DialogAnswerer(Function(w, t)
                                          ' The two lines are expected to be stored joined by ^
                                          ' and split back into CRLF lines when the notes open
                                          ' again.
                                          CType(w, axomedit).atb_tb.Text = "one" & vbCrLf & "two"
                                          CType(w, axomedit).notes_cb.Checked = True
                                          CType(w, axomedit).ok_but.PerformClick()
                                          Return True
                                      End Function)
            f.ToolStripMenuItem13.PerformClick()
        End Using
        Assert.Equal("one^two", f.notes_user_notes)
        ' Checking notes_cb is expected to set notes_user_dispp.
        Assert.True(f.notes_user_dispp)
        Dim shown As String = ""
        Using a As New DialogAnswerer(Function(w, t)
                                          shown = CType(w, axomedit).atb_tb.Text
                                          CType(w, axomedit).can_but.PerformClick()
                                          Return True
                                      End Function)
            f.ToolStripMenuItem13.PerformClick()
        End Using
        Assert.Equal("one" & vbCrLf & "two", shown)
        ' Cancel leaves the stored notes unchanged.
        Assert.Equal("one^two", f.notes_user_notes)
    End Sub
End Class
