Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' File jobs of the I/O screen, each through the procedure its process_io_screen code runs, on
''' files the test writes. The program's default Form1 is used, as the dialogs and screens use it.
''' </summary>
Public Class FileJobTests
    ''' <summary>
    ''' The program's default Form1, shared by every test here. Records, template and map state left
    ''' by one test stay for the next, so each test first sets up what it reads, mostly through
    ''' Fresh.
    ''' </summary>
    Private Shared ReadOnly F As Form1 = Global.valviza.My.MyProject.Forms.Form1
    ''' <summary>
    ''' Default template lines for Fresh, and the head of each database file the tests write, with
    ''' record lines added after them. The tests expect it to give two fields, Tag and then Height,
    ''' whose grid title is Tree Height.
    ''' </summary>
    Private Shared ReadOnly TPL As String() = {"AXdbt_901_01", "407", "res", "CTag", "D101", "~", "CHeight", "BTree Height", "D105", "~", "*H-1"}

    ''' <summary>
    ''' Runs once, before any test in the class touches Form1 or the module arrays, so Fresh and
    ''' AddRecords find those arrays sized.
    ''' </summary>
    Shared Sub New()
        ' The present start path sizes none of these nor clears the map setting; loads need them.
        main_modw.chk_field_arrayyy(5, True, 0)
        For Each n In {"data", "unpack", "listnum", "xyz_pick", "gp", "unpack_combo", "site", "varz", "resource", "mapsett"}
            main_modw.chk_array(n, 5, -1, True)
        Next
        main_modw.klr_mapsett()
    End Sub

    ''' <summary>
    ''' Calls a Form1 method by name through reflection, which reaches Private and Friend procedures
    ''' and event handlers. Reflection won't narrow an Integer to a Short, so callers pass exact
    ''' types such as 0S. A name with overloads would not resolve.
    ''' </summary>
    Private Shared Function Run(name As String, ParamArray a() As Object) As Object
        Return GetType(Form1).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance).Invoke(F, a)
    End Function

    Private Shared Function Tmp(ext As String, ParamArray lines() As String) As String
        ' The GUID in "N" form (32 hex digits, no hyphens) keeps each file name unique.
        Dim p As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_io_" & Guid.NewGuid().ToString("N") & ext)
        File.WriteAllLines(p, lines)
        Return p
    End Function

    ' Empty record list under a template of the given lines (default: Tag and Height).
    Private Shared Sub Fresh(ParamArray lines() As String)
        ' Only the count is reset. Old strings stay in data past data_count, and AddRecords
        ' overwrites them from index 0.
        main_modw.data_count = 0
        ' With no lines given, TPL is the template, so Fresh() yields the Tag and Height fields.
        F.get_templatavv(Tmp(".axt", If(lines.Length = 0, TPL, lines)), 0)
    End Sub

    Private Shared Sub AddRecords(ParamArray recs() As String)
        ' Each record is stored at index data_count, and the count then rises, keeping the given
        ' order. The strings are raw name#value~ entries, which the assertions match exactly.
        For Each r In recs
            main_modw.chk_array("data", 5, 1, False)
            main_modw.data(main_modw.data_count) = r
            main_modw.data_count += 1
        Next
    End Sub

    <Fact>
    Public Sub Io_form_button_returns_its_code_and_tab()
        ' Seeded with -1, so the check for 11 can only pass if the click wrote the code.
        main_modw.gp_return = -1
        Using a As New DialogAnswerer(Function(d, t)
                                          Dim io = CType(d, io_form)
                                          io.io_tab.SelectedIndex = 1
                                          ' Tag is compared as a string. The button tagged "11" on
                                          ' tab page 1 is expected to set gp_return to 11 and
                                          ' hold_io_tab to 1.
                                          io.io_tab.TabPages(1).Controls(0).Controls.OfType(Of Button)().First(Function(b) CStr(b.Tag) = "11").PerformClick()
                                          Return True
                                      End Function)
            Call New io_form().ShowDialog()
        End Using
        Assert.Equal(11, main_modw.gp_return)
        Assert.Equal(1, main_modw.hold_io_tab)
    End Sub

    <Fact>
    Public Sub Open_database_loads_its_template_then_its_records()
        Fresh("AXtmt_901_01", "res")
        ' The TPL lines, then two record lines. The second record has no Height entry.
        Dim db As String = Tmp(".axd", TPL.Concat({"#Tag#T1~Height#12~", "#Tag#T2~"}).ToArray())
        ' Mode 0S takes the template from the file, so fields_count becomes 2 before any record is
        ' read. The leading # of each record line is not kept: #Tag#T1~Height#12~ becomes
        ' Tag#T1~Height#12~.
        Assert.True(Run("extract_template_from_true_databaseqv", 0S, db))
        Assert.Equal(2, main_modw.fields_count)
        Assert.True(Run("load_true_database", True, True, db))
        Assert.Equal(2, main_modw.data_count)
        Assert.Equal("Tag#T1~Height#12~", main_modw.data(0))
    End Sub

    <Fact>
    Public Sub Open_into_current_template_asks_about_fields_it_lacks_and_No_stops()
        Fresh("AXtmt_901_01", "res", "CTag", "D101", "~")
        Dim db As String = Tmp(".axd", TPL)
        Using a As New DialogAnswerer(Function(d, t)
                                          ' Refuses the prompt that names Height and accepts any
                                          ' other.
                                          d.DialogResult = If(t.Contains("Height"), DialogResult.No, DialogResult.Yes)
                                          Return True
                                      End Function)
            ' Mode 2S keeps the current Tag-only template. Refusing the file's extra Height field
            ' gives False after exactly one prompt, and fields_count stays 1.
            Assert.False(Run("extract_template_from_true_databaseqv", 2S, db))
            Assert.Single(a.Seen)
        End Using
        Assert.Equal(1, main_modw.fields_count)
    End Sub

    <Fact>
    Public Sub Merge_appends_the_records_of_another_database()
        Fresh()
        AddRecords("Tag#T0~")
        ' With T0 already loaded, the file's T1 is appended at index 1 instead of replacing T0.
        ' The file's line after the record adds no record, since data_count is 2.
        Assert.True(Run("load_true_database", True, True, Tmp(".axd", TPL.Concat({"#Tag#T1~", "?ATag-True"}).ToArray())))
        Assert.Equal(2, main_modw.data_count)
        Assert.Equal("Tag#T0~", main_modw.data(0))
        Assert.Equal("Tag#T1~", main_modw.data(1))
    End Sub

    <Fact>
    Public Sub Linked_map_is_found_beside_the_database_else_the_user_may_go_on_without_it()
        Dim db As String = Tmp(".axd", "x")
        Dim beside As String = IO.Path.ChangeExtension(db, ".axm")
        File.WriteAllText(beside, "")
        ' The given map path points into a missing folder but shares the file name. The expected
        ' result is the file beside the database, so the lookup falls back to the database's
        ' folder by name.
        Assert.Equal(beside, F.check_file_exits_else_do_choicebox("/no/such/folder/" & IO.Path.GetFileName(beside), db, "Map", "Database"))
        Using a As New DialogAnswerer(Function(d, t)
                                          Dim c = CType(d, choice_form)
                                          ' Choosing the middle option and then OK is expected to
                                          ' return an empty path after one dialog, so the user
                                          ' goes on without the map.
                                          c.mid_rb.Checked = True
                                          c.Button1.PerformClick()
                                          Return True
                                      End Function)
            Assert.Equal("", F.check_file_exits_else_do_choicebox("/no/such/folder/gone.axm", db, "Map", "Database"))
            Assert.Single(a.Seen)
        End Using
    End Sub

    <Fact>
    Public Sub Save_and_backup_stay_off_unlicensed_while_the_writer_round_trips()
        Fresh()
        AddRecords("Tag#T1~Height#7~")
        ' Unlicensed, save_database is expected to return an empty path after showing one dialog.
        F.kate_unlokk = False
        Using a As New DialogAnswerer()
            Assert.Equal("", Run("save_database"))
            Assert.Single(a.Seen)
        End Using
        ' A new work folder for each run. TrimEnd stops a trailing slash of the temp path from
        ' doubling.
        main_modw.system_work_path = IO.Path.GetTempPath().TrimEnd("/"c) & "/vt_io_ws_" & Guid.NewGuid().ToString("N")
        Directory.CreateDirectory(main_modw.system_work_path & "/Active")
        For i = 1 To 6
            ' The flag is set before each of the six calls, so every backup has edits to act on,
            ' yet Active must stay empty.
            main_modw.edit_changes_mada = True
            Run("backup_dddbase", True)
        Next
        Assert.Empty(Directory.GetFiles(main_modw.system_work_path & "/Active"))

        Dim db As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_io_" & Guid.NewGuid().ToString("N") & ".axd")
        ' The writer works without the licence. Reloading the saved template and records into a
        ' minimal template must give back 2 fields and the exact record string.
        Assert.True(Run("save_true_databasev", db))
        Fresh("AXtmt_901_01", "res")
        Assert.True(Run("extract_template_from_true_databaseqv", 0S, db))
        Assert.True(Run("load_true_database", True, True, db))
        Assert.Equal(2, main_modw.fields_count)
        Assert.Equal("Tag#T1~Height#7~", main_modw.data(0))
    End Sub

    <Fact>
    Public Sub Purge_removes_entries_that_match_no_field()
        Fresh()
        ' Old is not a field of TPL, so its entry is the one the purge should drop.
        AddRecords("Tag#T1~Old#x~")
        Using a As New DialogAnswerer(Function(d, t)
                                          d.DialogResult = DialogResult.Yes
                                          Return True
                                      End Function)
            F.check_for_purgee(False)
        End Using
        Assert.Equal("Tag#T1~", main_modw.data(0))
    End Sub

    <Fact>
    Public Sub Template_saves_and_reopens()
        Fresh()
        Dim tpl As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_io_" & Guid.NewGuid().ToString("N") & ".axt")
        Assert.True(F.save_true_template(tpl, False))
        ' The reset makes the field name and grid title asserted next come only from the saved
        ' file.
        Fresh("AXtmt_901_01", "res")
        Assert.True(F.load_true_templatee(tpl))
        Assert.Equal(2, main_modw.fields_count)
        Assert.Equal("Height", main_modw.fields_namee(1))
        Assert.Equal("Tree Height", main_modw.fields_gridtitle(1))
    End Sub

    <Fact>
    Public Sub Extract_template_from_database_keeps_the_records()
        Fresh("AXtmt_901_01", "res", "CTag", "D101", "~")
        AddRecords("Tag#T9~")
        ' Mode 1S takes the file's two-field template but reads none of its records. T9 stays the
        ' only record, and T1 is not loaded.
        Assert.True(Run("extract_template_from_true_databaseqv", 1S, Tmp(".axd", TPL.Concat({"#Tag#T1~"}).ToArray())))
        Assert.Equal(2, main_modw.fields_count)
        Assert.Equal(1, main_modw.data_count)
        Assert.Equal("Tag#T9~", main_modw.data(0))
    End Sub

    <Fact>
    Public Sub System_map_saves_unloads_and_reloads()
        ' Success is 1S. The layer and the value checked later must survive a save, unload and
        ' reload, so save_true_mapdata has to write what this loader reads.
        Assert.Equal(1S, F.load_true_maparr(Tmp(".axm", "AXdmp_901_Z012", "res", "res", "@50", "@6100", "@70", "@850", "@Q1", "@UFalse",
            "@OWalls", "@M0", "@R1", "@S-65536", "@PTrue", "@A1", "@B0", "@C0", "@D-1", "@XX", "@F1", "@G2", "@F3", "@G4")))
        Dim saved As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_io_" & Guid.NewGuid().ToString("N") & ".axm")
        Assert.True(Run("save_true_mapdata", saved))
        ' unload_map is expected to clear the map flag and the layer count, so the reload cannot
        ' pass on leftover state.
        Run("unload_map")
        Assert.False(main_modw.map_dxf_statass)
        Assert.Equal(0, main_modw.total_nlayers)
        Assert.Equal(1S, F.load_true_maparr(saved))
        Assert.Equal("Walls", main_modw.nlayers(0))
        Assert.Equal(4.0, main_modw.lipod_xy_stak(1, 1))
    End Sub

    <Fact>
    Public Sub Axc_survey_file_is_imported_as_records()
        Fresh()
        ' Each TREE line starts a record, and the name/value lines after it become its entries.
        ' x_position and y_position end up in an SVX entry, whose value is not checked.
        F.load_arborcad_file(Tmp(".axc", "arborcad_pfx_22334_7", "TREE", "tag", "T1", "height", "12", "x_position", "5", "y_position", "6",
                                 "TREE", "tag", "T2"), False)
        Assert.Equal(2, main_modw.data_count)
        Assert.StartsWith("tag#T1~height#12~SVX#", main_modw.data(0))
        Assert.Equal("tag#T2~", main_modw.data(1))
    End Sub

    <Fact>
    Public Sub Axc_names_pair_in_every_entry_and_comment_text_after_the_last_full_stop_is_kept()
        Fresh()
        ' b_name and name pair up by position, giving Oak (Quercus),Ash (Fraxinus), stored under
        ' name. With only b_name, the entry is just Oak.
        F.load_arborcad_file(Tmp(".axc", "arborcad_pfx_22334_7", "TREE", "tag", "T1", "b_name", "Oak",
                                 "TREE", "tag", "T2", "b_name", "Oak,Ash", "name", "Quercus,Fraxinus"), False)
        Assert.Equal("tag#T1~name#Oak~", main_modw.data(0))
        Assert.Equal("tag#T2~name#Oak (Quercus),Ash (Fraxinus)~", main_modw.data(1))
        Fresh("AXdbt_901_01", "407", "res", "Ctag", "D101", "~", "Cpick_comments", "D120", "I#x~|P~^Ivy~", "~", "*H-1")
        F.load_arborcad_file(Tmp(".axc", "arborcad_pfx_22334_7", "TREE", "tag", "T1", "comments", "Deadwood. Ivy. Lean to east"), False)
        ' Ivy, listed in the template's pick_comments data, moves from the comment into
        ' pick_comments as P^Ivy. The rest stays as Deadwood. Lean to east.
        Assert.Equal("tag#T1~pick_comments#P^Ivy~comments#Deadwood. Lean to east~", main_modw.data(0))
    End Sub

    <Fact>
    Public Sub Image_saved_over_itself_keeps_the_file()
        Dim dA = IO.Path.Combine(IO.Path.GetTempPath(), "vt_a_" & Guid.NewGuid().ToString("N"))
        Dim dB = IO.Path.Combine(IO.Path.GetTempPath(), "vt_b_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dA) : Directory.CreateDirectory(dB)
        main_modw.database_LIVE_Npath = IO.Path.Combine(dA, "db.axd")
        Dim img = IO.Path.Combine(dB, "pic.jpg")
        Using b As New System.Drawing.Bitmap(20, 10)
            b.Save(img, System.Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Dim got As Object
        ' The same path is both answers, so the image is saved over itself. The file must survive,
        ' and its path must come back.
        Using a As New DialogAnswerer(DxfTests.Answers(img, img))
            got = Run("load_image_pathh", "")
        End Using
        Assert.True(File.Exists(img))
        Assert.Equal(img, got)
    End Sub

    <Fact>
    Public Sub Text_file_is_imported_by_its_filter()
        Fresh()
        ' The header row names the fields. The quoted a, b keeps its comma, T2's empty Height
        ' leaves no entry, and the lower-case tag lands on Tag.
        Dim txt As String = Tmp(".csv", "tag,Height,Note", "T1,12,""a, b""", "T2,,x")
        Assert.Equal(2, New import_form().import_text_filee(txt, "," & vbLf))
        Assert.Equal("Tag#T1~Height#12~Note#a, b~", main_modw.data(0))
        Assert.Equal("Tag#T2~Note#x~", main_modw.data(1))
        ' 2 is the count of records imported. A missing file gives -1.
        Assert.Equal(-1, New import_form().import_text_filee(txt & ".gone", "," & vbLf))
    End Sub

    <Fact>
    Public Sub Records_are_exported_as_text_by_the_filter_commands()
        Fresh()
        AddRecords("Tag#T1~Name#Oak (Quercus)~Height#12~", "Tag#T2~Name#Ash~")
        Dim filt As String = "1|Tag|" & vbLf & "3||-" & vbLf & "11|Name|" & vbLf & "7||!" & vbLf & "9|Height|" & vbLf
        ' The output is split on CRLF with empty lines dropped. Only a title line and T1's line
        ' are expected, with the two parts of the name swapped.
        Dim lines As String() = New export_text().build_text_exportt(filt, True).Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
        Assert.Equal({"(Tag)!-Name", "(T1)!-Quercus (Oak)"}, lines)
    End Sub

    <Fact>
    Public Sub Summary_counts_each_value_and_lists_unused_dropdown_entries()
        Fresh("AXtmt_901_01", "res", "CCat", "BCategory", "D130", "IA~B~", "~")
        AddRecords("Cat#A~", "Cat#C~", "Cat#A~")
        Dim s As String = New export_summary().build_text_summaryy(New List(Of String)({"Cat"}), True)
        ' Counts are A 2, B 0 and C 1. B is listed though unused, and C is counted though not
        ' offered. The block ends with a blank line.
        Assert.Equal("Category" & vbCrLf & "A" & vbTab & "2" & vbCrLf & "B" & vbTab & "0" & vbCrLf & "C" & vbTab & "1" & vbCrLf & vbCrLf, s)
    End Sub

    <Fact>
    Public Sub Summary_export_to_file_writes_the_summary_of_the_selected_filter()
        Fresh("AXtmt_901_01", "res", "CCat", "BCategory", "D101", "~")
        AddRecords("Cat#A~", "Cat#A~")
        main_modw.system_work_path = IO.Path.GetTempPath().TrimEnd("/"c) & "/vt_io_ws_" & Guid.NewGuid().ToString("N")
        Directory.CreateDirectory(main_modw.system_work_path & "/Active")
        ' The saved filter file in Active supplies the selection the form summarises, here Cat.
        File.WriteAllLines(main_modw.system_work_path & "/Active/text_sexport_filters.axr", {"#Cat", "Cat"})
        Dim outp As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_io_" & Guid.NewGuid().ToString("N") & ".txt")
        Dim save_as = DxfTests.Answers(outp)
        Using a As New DialogAnswerer(Function(d, t)
                                          ' Clicking file_but leads to the save dialog, which
                                          ' save_as answers with outp.
                                          If TypeOf d Is export_summary Then CType(d, export_summary).file_but.PerformClick() : Return False
                                          Return save_as(d, t)
                                      End Function)
            Call New export_summary().ShowDialog()
        End Using
        Assert.Equal("Category" & vbCrLf & "A" & vbTab & "2" & vbCrLf & vbCrLf, File.ReadAllText(outp))
    End Sub

    <Fact>
    Public Sub Table_export_offers_the_table_fields()
        Fresh("AXtmt_901_01", "res", "CTag", "D101", "~", "CSurvey", "D557", "~")
        Dim listed As String = ""
        Using a As New DialogAnswerer(Function(d, t)
                                          If TypeOf d IsNot export_table Then Return False
                                          listed = String.Join(",", CType(d, export_table).field_cb.Items.Cast(Of String))
                                          Return False
                                      End Function)
            Call New export_table().ShowDialog()
        End Using
        ' Of the two fields, only the table field Survey is expected in the list.
        Assert.Equal("Survey", listed)
    End Sub

    <Fact>
    Public Sub Table_images_are_saved_inside_the_chosen_folder_and_show_the_table()
        Fresh("AXtmt_901_01", "res", "BSurvey", "Chab", "D557", "I<Table1~", "~", "*RnTable1", "*Rfhab", "*Rt557",
              "*Ra^1#:A#|Text#?100#&0#@#", "*Rd&AAAAA~?Hcore1~&AAAAA~?Ncore2~")
        AddRecords("hab#&5^+Table1^!A2^%Oak^~")
        Dim dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_io_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Using a As New DialogAnswerer()
            table_template_mod.export_table_as_text_image(2, "hab", dir)
        End Using
        ' The image is expected in dir, named from the grid title, the table name and 0.
        Using img As New System.Drawing.Bitmap(IO.Path.Combine(dir, "Survey_Table1_0.png"))
            ' The title label's colour, inside the 1-pixel black border.
            Assert.Equal(System.Drawing.Color.Lavender.ToArgb(), img.GetPixel(10, 10).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub Image_bar_menu_and_paste_take_an_empty_clipboard_as_no_bitmap()
        Clipboard.Clear()
        Dim seen As List(Of String)
        Using a As New DialogAnswerer()
            Run("Label12_Click", Nothing, EventArgs.Empty)
            ' The menu opened by the click is closed, so it doesn't stay up for later tests.
            F.cms_image.Close()
            ' Expected to return True with nothing to paste, and to show a message that the
            ' clipboard is empty.
            Assert.True(Run("load_paste_image", 2009S))
            seen = a.Seen
        End Using
        Assert.False(F.ima_paste_cms.Enabled)
        Assert.Contains(seen, Function(s) s.Contains("Clipboard is empty"))
    End Sub

    <Fact>
    Public Sub Lidar_points_become_a_height_image_at_their_extent()
        ' A LAS 1.2 file: 227-byte header, three format-0 points (20 bytes each), scale 0.01.
        Dim las As String = IO.Path.Combine(IO.Path.GetTempPath(), "vt_io_" & Guid.NewGuid().ToString("N") & ".las")
        ' A 227-byte header, then three 20-byte points. The bytes are zero except the fields set
        ' below.
        Dim b(227 + 3 * 20 - 1) As Byte
        System.Text.Encoding.ASCII.GetBytes("LASF").CopyTo(b, 0)
        ' Offset 96 holds the offset to point data (227), 105 the point record length (20), and
        ' 107 the point count (3).
        BitConverter.GetBytes(227).CopyTo(b, 96)
        BitConverter.GetBytes(CUShort(20)).CopyTo(b, 105)
        BitConverter.GetBytes(3).CopyTo(b, 107)
        For k = 0 To 2
            BitConverter.GetBytes(0.01).CopyTo(b, 131 + k * 8)
        Next
        Dim ext() As Double = {20, 10, 105, 100, 9, 1}
        For k = 0 To 5
            ' From offset 179: max X, min X, max Y, min Y, max Z and min Z, so x runs 10..20, y
            ' 100..105 and z 1..9.
            BitConverter.GetBytes(ext(k)).CopyTo(b, 179 + k * 8)
        Next
        Dim pts() As Integer = {1000, 10000, 100, 2000, 10500, 900, 1500, 10250, 500}
        For n = 0 To 8
            ' Integer X, Y and Z at the start of each point record. Times 0.01, the points are
            ' (10, 100, 1), (20, 105, 9) and (15, 102.5, 5).
            BitConverter.GetBytes(pts(n)).CopyTo(b, 227 + (n \ 3) * 20 + (n Mod 3) * 4)
        Next
        File.WriteAllBytes(las, b)
        main_modw.map_units_factor = 1
        Dim before As Integer = main_modw.map_bitmapp_total
        Assert.True(F.import_lidar(las))
        Assert.Equal(before + 1, main_modw.map_bitmapp_total)
        ' Placed by the centre of the points' extent (x 10..20, y 100..105).
        Assert.Equal(15.0, main_modw.map_bitmap_x(before))
        Assert.Equal(102.5, main_modw.map_bitmap_y(before))
        ' At 0.01 per pixel, the 10 by 5 extent gives the 1000 by 500 image checked below.
        Assert.Equal(0.01, main_modw.map_bitmap_scale_x(before), 6)
        Using img As New System.Drawing.Bitmap(IO.Path.ChangeExtension(las, ".png"))
            Assert.Equal(1000, img.Width)
            Assert.Equal(500, img.Height)
            ' The highest point (z 9) is the lightest, at the top right corner.
            Assert.Equal(255, img.GetPixel(999, 0).R)
        End Using
    End Sub
End Class
