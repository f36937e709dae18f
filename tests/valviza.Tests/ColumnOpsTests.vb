Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Column and row menu items of the record list, run by PerformClick on a Form1 holding a small
''' template (num 105, name 101, note 101, dd 130 "b~a~", xyz 100) and the rows each test writes.
''' </summary>
Public Class ColumnOpsTests
    ''' <summary>
    ''' Writes a template of five fields (num, name, note, dd, xyz at column indices 0 to 4), resets
    ''' the shared arrays, loads the template into a new Form1 and then puts the given records into
    ''' data; the caller disposes the form.
    ''' </summary>
    Private Shared Function load(ParamArray recs As String()) As Form1
        Dim p As String = Path.Combine(Path.GetTempPath(), "vt_clm_" & Guid.NewGuid().ToString("N") & ".axt")
        File.WriteAllLines(p, {"AXtmt_901_01", "res", "res", "Cnum", "D105", "Bnum", "~", "Cname", "D101", "~",
                               "Cnote", "D101", "~", "Cdd", "D130", "Ib~a~", "~", "Cxyz", "D100", "~"})
        ' The shared arrays are reset before Form1 is built so no records or map settings from an
        ' earlier fact reach it.
        main_modw.chk_field_arrayyy(10, True, 0)
        main_modw.klr_mapsett()
        For Each a In {"listnum", "unpack_combo", "xyz"}
            main_modw.chk_array(a, 10, -1, True)
        Next
        Dim f As New Form1
        f.get_templatavv(p, 0)
        ' get_templatavv has read the template by now, so its temporary file can go.
        File.Delete(p)
        ' data gets five spare slots, room for rows a fact adds; the pasting fact grows four rows
        ' to five.
        main_modw.chk_array("data", recs.Length + 5, -1, True)
        For i = 0 To recs.Length - 1
            main_modw.data(i) = recs(i)
        Next
        main_modw.data_count = recs.Length
        main_modw.current_index = 0
        main_modw.clear_list_block_stats()
        Return f
    End Function

    Private Shared Sub col(f As Form1, i As Integer)
        ' The menu items act on Form1's private selected_grid_column, set here by reflection in
        ' place of a click on the grid; indices follow the template: 0 num, 1 name, 2 note, 3 dd,
        ' 4 xyz.
        GetType(Form1).GetField("selected_grid_column", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(f, i)
    End Sub

    ''' <summary>Clicks the item, answering Yes to every box unless ans handles the form first.</summary>
    Private Shared Function click(item As ToolStripItem, Optional ans As Func(Of Form, Boolean) = Nothing) As String
        ' A form ans returns True for is left to ans; any other form, and every form when ans is
        ' Nothing or returns False, is closed with Yes.
        Using a As New DialogAnswerer(Function(fm, txt)
                                          If ans IsNot Nothing AndAlso ans(fm) Then Return True
                                          fm.DialogResult = DialogResult.Yes
                                          Return True
                                      End Function)
            Try
                item.PerformClick()
            Catch ex As NotImplementedException
                ' The refresh ends in do_readouttt, still a shell of the start area on this branch.
                If ex.Message <> "do_readouttt" Then Throw
            End Try
            ' Seen holds "type: title: text" for every form answered, so a fact can look for a
            ' message with Assert.Contains.
            Return String.Join("|", a.Seen)
        End Using
    End Function

    Private Shared Function v(row As Integer, fld As Integer) As String
        ' update_fields_userdatar unpacks the given row into fields_userdata, which is then read
        ' by field index.
        main_modw.update_fields_userdatar(row, 0, False)
        Return main_modw.fields_userdata(fld)
    End Function

    Private Shared Function marked() As String
        Dim s As String = ""
        For i = 0 To main_modw.data_count - 1
            ' Indices are concatenated without separators, e.g. rows 1 and 2 give "12"; with fewer
            ' than ten rows each index is one digit.
            If main_modw.data(i).Contains("SVK#t") Then s &= CStr(i)
        Next
        Return s
    End Function

    <Fact>
    Public Sub Duplicates_and_sequence_gaps_mark_exactly_the_rows_found()
        Using f = load("SVK#t~num#3~", "num#4~", "num#4~", "num#7~", "num#8~")
            col(f, 0)
            ' 4 occurs in rows 1 and 2, and row 0's earlier mark is missing from the expected
            ' "12", so the search replaces existing marks.
            Assert.Contains("A total of 2 row(s) were marked.", click(f.MarkRowsWithDuplicatedColumnDataToolStripMenuItem))
            Assert.Equal("12", marked())
            ' In 3, 4, 4, 7, 8 the only gap lies between 4 and 7, so only row 3 (value 7) is
            ' expected marked.
            click(f.MarkRowsWithNumericalSequenceGapsToolStripMenuItem)
            Assert.Equal("3", marked())
            ' ToolStripMenuItem3 is expected to clear every mark.
            click(f.ToolStripMenuItem3)
            Assert.Equal("", marked())
        End Using
    End Sub

    <Fact>
    Public Sub Sorts_reorder_rows_and_renumber_counts_from_the_start_value()
        Using f = load("num#10~dd#a~", "num#9~dd#b~", "num#abc~dd#a~")
            col(f, 0)
            ' The expected order puts the non-numeric "abc" before 9 and 10.
            click(f.cms_clm_list_scn)
            Assert.Equal({"abc", "9", "10"}, {v(0, 0), v(1, 0), v(2, 0)})
            col(f, 3)
            ' Rows are expected in the order of dd's drop-down items "b~a~": 9 (dd b) first, then
            ' abc and 10 (both dd a) in their previous order.
            click(f.SortColumnUsingDropDownMenuItemsToolStripMenuItem)
            Assert.Equal({"9", "abc", "10"}, {v(0, 0), v(1, 0), v(2, 0)})
            ' The renumber dialog gets column num and start 5, so the three rows become 5, 6 and
            ' 7.
            click(f.cms_clm_list_rnc, Function(fm)
                                          Dim r = CType(fm, mod_clm_renumber)
                                          r.fc_cb.Text = "num"
                                          r.st_val_tb.Text = "5"
                                          r.Button7.PerformClick()
                                          Return True
                                      End Function)
            Assert.Equal({"5", "6", "7"}, {v(0, 0), v(1, 0), v(2, 0)})
        End Using
    End Sub

    <Fact>
    Public Sub Extract_flip_zero_fill_and_total_work_on_the_selected_column()
        Using f = load("num#a1.5b,x-2~name#12b-3~note#Oak (tree),Ash (wood)~", "name#9~")
            col(f, 0)
            ' Each comma-separated item keeps its first number: "a1.5b" gives 1.5 and "x-2" gives
            ' -2; row 1 has no num and becomes "0" from the next item.
            click(f.ExtractFirstNumberFromTextToolStripMenuItem)
            click(f.SetEmptyFieldsToAZeroToolStripMenuItem)
            Assert.Equal({"1.5,-2", "0"}, {v(0, 0), v(1, 0)})
            ' The total is 1.5 + (-2) + 0 = -0.5.
            Assert.Contains("value total:  -0.5", click(f.GetFieldColumnTotalToolStripMenuItem))
            col(f, 1)
            ' "12b-3" keeps the part from its first letter, "b-3"; "9" has no letter and becomes
            ' empty.
            click(f.ExtractTextStartingWithALetterToolStripMenuItem)
            Assert.Equal({"b-3", ""}, {v(0, 1), v(1, 1)})
            click(f.ExtractFirstLetterFromTextToolStripMenuItem)
            Assert.Equal("b", v(0, 1))
            col(f, 2)
            ' Each comma-separated item swaps its text and its bracketed part: "Oak (tree)"
            ' becomes "tree (Oak)".
            click(f.FlipBracketedItemsToolStripMenuItem)
            Assert.Equal("tree (Oak),wood (Ash)", v(0, 2))
        End Using
    End Sub

    <Fact>
    Public Sub Find_replace_and_swop_dialogs_change_the_columns()
        Using f = load("name#Oak~note#x~", "name#Ash~note#~")
            col(f, 1)
            ' Button1 replaces "Oa" by "E" in name, so "Oak" becomes "Ek" and "Ash" is unchanged.
            click(f.cms_clm_list_frt, Function(fm)
                                          Dim r = CType(fm, mod_clm_findrep)
                                          r.find_tb.Text = "Oa"
                                          r.rep_tb.Text = "E"
                                          r.Button1.PerformClick()
                                          Return True
                                      End Function)
            Assert.Equal({"Ek", "Ash"}, {v(0, 1), v(1, 1)})
            ' Button3 marks the rows whose name holds "sh", so only row 1 ("Ash") is expected.
            click(f.cms_clm_list_frt, Function(fm)
                                          Dim r = CType(fm, mod_clm_findrep)
                                          r.find_tb.Text = "sh"
                                          r.Button3.PerformClick()
                                          Return True
                                      End Function)
            Assert.Equal("1", marked())
            ' swop opens the item's mod_swop dialog, picks the other column by name and presses
            ' Button1; name (column 1) stays the selected column throughout.
            Dim swop = Function(it As ToolStripItem, other As String) click(it, Function(fm)
                                                                                    Dim r = CType(fm, mod_swop)
                                                                                    r.fc_cb.Text = other
                                                                                    r.Button1.PerformClick()
                                                                                    Return True
                                                                                End Function)
            swop(f.ExchangeColumnDataToolStripMenuItem, "note")
            ' Exchange swaps name and note row by row: (Ek, x) becomes (x, Ek) and (Ash, "")
            ' becomes ("", Ash).
            Assert.Equal({"x", "", "Ek", "Ash"}, {v(0, 1), v(1, 1), v(0, 2), v(1, 2)})
            swop(f.MergeDataFrom2ColumnsToolStripMenuItem, "note")
            ' Merge appends name to note: "Ek" & "x" = "Ekx", "Ash" & "" = "Ash".
            Assert.Equal({"Ekx", "Ash"}, {v(0, 2), v(1, 2)})
            swop(f.CopyColumnToColumnsToolStripMenuItem, "num")
            ' Copying name into num gives num "x" and "".
            Assert.Equal({"x", ""}, {v(0, 0), v(1, 0)})
        End Using
    End Sub

    <Fact>
    Public Sub Xyz_items_set_types_scale_shift_and_convert_coordinates()
        Using f = load("SVM#1~SVX#1x2y3z4x6y3z~", "SVX#5x5y0z~")
            click(f.SetAllXYZLinesToClosedToolStripMenuItem)
            ' Only the line record's SVM value is expected to change, from 1 to 3; the
            ' single-point record stays as it was, and Substring(0, 6) checks just the changed
            ' prefix.
            Assert.Equal({"SVM#3~", "SVX#5x5y0z~"}, {main_modw.data(0).Substring(0, 6), main_modw.data(1)})
            click(f.MultiplyAllXYObjectCordinatesBy1000ToolStripMenuItem)
            click(f.AddValueToAllXYZCoordinatesToolStripMenuItem, Function(fm)
                                                                       ' TryCast lets every other form, such as a message
                                                                       ' box, fall through to Yes in click.
                                                                       Dim r = TryCast(fm, add_xyz)
                                                                       If r Is Nothing Then Return False
                                                                       r.x_tb.Text = "1"
                                                                       r.y_tb.Text = "-1"
                                                                       r.z_tb.Text = "2"
                                                                       r.okbut.PerformClick()
                                                                       Return True
                                                                   End Function)
            ' x and y are multiplied by 1000 before the shift but z is not: (1,2,3) becomes
            ' (1001,1999,5) and (4,6,3) becomes (4001,5999,5).
            Assert.Equal("SVM#3~SVX#1001x1999y5z4001x5999y5z~", main_modw.data(0))
            ' The point record is reset to (0,0) before the lat/long conversion.
            main_modw.data(1) = "SVX#0x0y0z~"
            click(f.ConvertAllXYFromLatLongitudeToUTMMapXYToolStripMenuItem)
            main_modw.unpack_data_linea(main_modw.data(1))
            main_modw.decode_xyz_field_stringy(main_modw.unpack_svr_xyz_NOT_FIELDSs, -1)
            ' Both decoded coordinates are compared to one decimal place.
            Assert.Equal(166021.4, main_modw.xyz_array(0, 0), 1)
            Assert.Equal(0.0, main_modw.xyz_array(1, 0), 1)
        End Using
    End Sub

    <Fact>
    Public Sub Column_type_chooses_the_menu_and_row_menu_sets_block_and_adds_to_list()
        Using f = load("dd#c~", "dd#a~", "dd#b~")
            ' activate_cms_list_dd is private and takes the field type as a Short, so it is
            ' invoked by reflection once per type.
            Dim act = GetType(Form1).GetMethod("activate_cms_list_dd", BindingFlags.NonPublic Or BindingFlags.Instance)
            For Each t In New Short() {100, 120, 200, 201, 202, 300, 555, 557, 101, 130}
                act.Invoke(f, {t})
                Dim shown = If(f.cms_clm_xyz_list.Visible, "xyz", If(f.cms_clm_list_basic.Visible, "basic", If(f.cms_clm_list.Visible, "full", "")))
                ' All three menus are closed after each check so the next type starts with none
                ' shown.
                f.cms_clm_xyz_list.Close() : f.cms_clm_list_basic.Close() : f.cms_clm_list.Close()
                ' Type 100 expects the xyz menu, 101 and 130 the full menu, every other listed
                ' type the basic one.
                Assert.Equal(If(t = 100, "xyz", If(t = 101 Or t = 130, "full", "basic")), shown)
            Next
            main_modw.current_index = 2
            ' The block start is set at row 2 and its end at row 0; the expected start 0 and end 2
            ' show the two are put in order.
            click(f.SelectBlockStartEndToolStripMenuItem)
            main_modw.current_index = 0
            Dim meny = GetType(Form1).GetMethod("do_clm_meny", BindingFlags.NonPublic Or BindingFlags.Instance)
            meny.Invoke(f, Nothing)
            click(f.sel_blok_end)
            Assert.Equal({0, 2}, {main_modw.list_select_start, main_modw.list_select_end})
            main_modw.current_field = 3
            main_modw.cell_select_stat = 0
            col(f, 3)
            meny.Invoke(f, Nothing)
            Assert.Equal("b~a~", main_modw.fields_controldata(3))
            Assert.True(f.cms_add_field.Available)
            ' Row 0's dd value "c" is not among the items "b~a~"; the item is expected to append
            ' it, giving "b~a~c~".
            click(f.cms_add_field)
            Assert.Equal("b~a~c~", main_modw.fields_controldata(3))
        End Using
    End Sub
    <Fact>
    Public Sub Copied_block_pasted_on_the_second_to_last_row_keeps_the_last_row()
        Using f = load("name#r0~", "name#r1~", "name#r2~", "name#r3~")
            ' Rows 0 and 1 are selected as a block, with both its ends set.
            main_modw.list_select_start = 0 : main_modw.list_select_end = 1
            main_modw.list_select_stat_startt = True : main_modw.list_select_stat_end = True
            click(f.CopyToolStripMenuItem)
            main_modw.current_index = 2
            ' Pasting the two-row block from row 2 is expected to give five rows: r2 is replaced,
            ' r0 and r1 fill rows 2 and 3, and r3 stays as the last row.
            click(f.ReplaceToolStripMenuItem)
            Assert.Equal({"r0", "r1", "r0", "r1", "r3"}, Enumerable.Range(0, main_modw.data_count).Select(Function(i) v(i, 1)).ToArray())
        End Using
    End Sub
    <Fact>
    Public Sub Column_targets_leave_out_formula_variable_table_xyz_tick_and_date_fields()
        main_modw.chk_field_arrayyy(9, True, 0)
        ' One field of each type; screen_field with every flag True is expected to accept only the
        ' 101 and 105 fields.
        Dim typs() As Short = {100, 200, 202, 555, 557, 120, 300, 101, 105}
        For i = 0 To typs.Length - 1
            main_modw.fields_typk(i) = typs(i)
        Next
        ' screen_field takes the field index last, so Where passes each index and Select maps the
        ' accepted ones back to their types.
        Dim offered = Enumerable.Range(0, typs.Length).Where(Function(i) main_modw.screen_field(True, True, True, True, True, True, i)).Select(Function(i) typs(i))
        Assert.Equal(New Short() {101, 105}, offered.ToArray())
    End Sub
End Class
